/*
 * Links the local practice database with the SFM service through an injected proxy adapter. It
 * builds connection settings from stored service rows and a certificate, and pushes pending users,
 * businesses and employees. It also registers or updates patients, caches a patient's prescription
 * and allergy lists, and writes newly signed prescriptions to the journal. Reads go through
 * _fetcher, writes through _modifier, and remote calls through _proxyAdapter, which holds the
 * token and patient ticket set by SetToken and SetPatientTicket. The menu item's colour and
 * tooltip show status. SetMenuItemAfterLogin must run before DisplayApiCallResponseStatus can
 * restore a success look, and GetInfoFromToken must succeed before SyncOk.
 */
using Newtonsoft.Json.Linq;
using OPUS.BusinessLogic.Entities.SFM;
using OPUS.BusinessLogic.Entities.SFM.KjAllergyIntolerance;
using OPUS.BusinessLogic.Entities.SFM.LibList;
using OPUS.BusinessLogic.Entities.SFM.Task;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Properties;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Main;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Text;
using System.Windows.Forms;

namespace OPUS.BusinessLogic.Controllers
{
    public class SfmController
    {
        /// <summary>
        /// Result of GetSettings. As a struct it starts with null strings, false flags and empty
        /// Guids, so any field GetSettings could not fill stays at that default.
        /// </summary>
        public struct SFMSettings
        {
            /// <summary>
            /// Taken from the URL column of the first external service row.
            /// </summary>
            public string Url;
            public string SfmUrl;
            public string SfmId;
            /// <summary>
            /// Raw certificate JSON decoded as UTF-8 from the Certificate blob; RedirectUri,
            /// HealthIdConfig and ScopeSfmApi are all derived from it.
            /// </summary>
            public string HealthId;
            /// <summary>
            /// Certificate JSON rebuilt by GetHealthIDConfig with the sfm.api2 scope added.
            /// </summary>
            public string HealthIdConfig;
            public string RedirectUri;
            public Guid CertificateGUID;
            /// <summary>
            /// True when the certificate's scopes text contains "sfm.api/sfm.api" after its first
            /// character.
            /// </summary>
            public bool ScopeSfmApi;
            /// <summary>
            /// True only when Url, SfmId, HealthId and RedirectUri are all non-empty and
            /// ScopeSfmApi holds.
            /// </summary>
            public bool SettingsOK;
            /// <summary>
            /// Set only when SettingsOK is false and the redirect uri or the scope is missing; a
            /// missing Url or SfmId alone leaves it null.
            /// </summary>
            public string HealthIdError;
            /// <summary>
            /// Filled with PointOfCare only when the business row has a sub-unit number or an
            /// OrgNrHealthID; otherwise it stays null.
            /// </summary>
            public string OrganizationNumber;
            public string PointOfCare;
            public string UserAgent;
            public Guid PipeGUID;
        }

        private ISFMProxyAdapter _proxyAdapter;
        private ToolStripMenuItem _menuItem;
        private ToolStripMenuItem _menuItemAfterLogin;
        private ProviderTokenInfo _providerTokenInfo;
        private string _businessName;
        /// <summary>
        /// Read-side data access used for settings, sync candidates, providers and saved
        /// prescriptions.
        /// </summary>
        private SfmFetcher _fetcher = new SfmFetcher();
        /// <summary>
        /// Write-side data access that stores returned JSON, journal notes and deactivation.
        /// </summary>
        private SfmModifier _modifier = new SfmModifier();
        private CertificateFetcher _certificateFetcher = new CertificateFetcher();
        /// <summary>
        /// Actor the current patient ticket belongs to; set together with the ticket and cleared by
        /// ResetPatientTicket.
        /// </summary>
        private int? _patientActorId;
        /// <summary>
        /// Provider table loaded in the constructor and by RefreshSfmProviders, and passed to
        /// SfmLibHelper when the prescription list is parsed.
        /// </summary>
        private DataSet _sfmProviders;
        /// <summary>
        /// Read once in the constructor, so IsSFMActivated does not see later activation;
        /// WasSFMAlreadyActivated queries the database each time.
        /// </summary>
        private readonly bool _isSFMActivated;
        /// <summary>
        /// Filled by ResponseToAllergy and set to null whenever the response is empty, has no
        /// entries or fails to parse.
        /// </summary>
        private List<Allergy> _patientAllergyIntolerance;
        /// <summary>
        /// Filled by ResponseToLibList under the same null rules; SaveLibToJournal and the list
        /// text properties read it.
        /// </summary>
        private List<Lib> _patientLibList;
        /// <summary>
        /// Passed as the item count to every list request (prescriptions, allergies, medication
        /// statements).
        /// </summary>
        private int _listItemCount = 50;
        private string _patientAllergyIntoleranceText;
        private string _patientLibListText;

        public List<Allergy> PatientAllergyIntolerance
        {
            get { return _patientAllergyIntolerance; }
        }

        public List<Lib> PatientLibList
        {
            get { return _patientLibList; }
        }

        public string PatientAllergyIntoleranceText
        {
            // Built from the cached list each time it is read, so it reflects the last
            // ResponseToAllergy call.
            get { return SfmAllergyHelper.GetKjAllergyText(_patientAllergyIntolerance); }
        }

        public string PatientLibListText
        {
            get { return SfmLibHelper.GetLibText(_patientLibList); }
        }
        
        public string PatientLibListOnlyPrescribedText
        {
            get { return SfmLibHelper.GetLibOnlyPrescribedText(_patientLibList); }
        }

        public bool HasUnsignedLib
        {
            get { return SfmLibHelper.HasUnsignedLib(_patientLibList); }
        }

        public ProviderTokenInfo ProviderTokenInfo
        {
            get { return _providerTokenInfo; }
        }

        public string BusinessName
        {
            get { return _businessName; }
        }

        /// <summary>
        /// Looks only at the HPR of ProviderTokenInfo, which is null until GetInfoFromToken stores
        /// token info. IsProviderPrescriber performs the same test with a null check.
        /// </summary>
        public bool HasAccessToPatientData
        {
            get { return !string.IsNullOrEmpty(ProviderTokenInfo.HPR); }
        }

        public string WarningNotAuthorizedToAccessPatientData
        {
            get { return Resources.SfmController_WarningNotAuthorizedToAccessPatientData; }
        }

        public Guid PipeGUID { get; set; }

        public SfmController(ISFMProxyAdapter proxyAdapter, ToolStripMenuItem menuItem)
        {
            // Sets the allowed TLS versions for the whole process before any call is made through
            // the adapter.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
            _proxyAdapter = proxyAdapter;
            _menuItem = menuItem;
            // Reads the activation flag and the provider table during construction, so both
            // database reads happen before the controller is used.
            _isSFMActivated = _fetcher.IsSFMActivated();
            RefreshSfmProviders();
        }

        public void InitializeController(string sfmId, string healthId, string redirectUri, string opusVersion, string pointOfCare, int actorId, string userAgent, string businessName)
        {
            // Stored with a leading space and angle brackets, so GetInfoFromToken can append it
            // directly; a business "X" becomes " <X>".
            _businessName = " <" + businessName + ">";
            _proxyAdapter.InitializeController(sfmId, healthId, redirectUri, opusVersion, pointOfCare, actorId, userAgent);
        }

        public void RefreshSfmProviders()
        {
            _sfmProviders = _fetcher.GetSfmProviders();
        }

        public void SetSfmUrl(string sfmUrl)
        {
            _proxyAdapter.SetSfmUrl(sfmUrl);
        }

        /// <summary>
        /// Fills settings step by step: service URL and SfmId, certificate-derived values, the
        /// validity flag, the user agent, point of care and the error text. The whole body is
        /// inside a catch-all, so an exception stops the filling and whatever was set so far is
        /// returned. businessRow may be null, in which case PointOfCare and OrganizationNumber stay
        /// null.
        /// </summary>
        public SFMSettings GetSettings(DataRow businessRow)
        {
            var settings = new SFMSettings();
            try
            {
                var tables = _fetcher.GetExternalService();
                // Only the first external service row is used, and only when there is at least
                // one.
                if (tables.Tables[0].Rows.Count != 0)
                {
                    DataRow r = tables.Tables[0].Rows[0];
                    settings.Url = (string)r["URL"];
                    settings.SfmId = (string)r["ExternalOrderId"];
                }

                var certTables = _certificateFetcher.GetHealthID();
                // The certificate is used only when exactly one row exists; with none or several,
                // every HealthId-derived field stays at its default.
                if (certTables.Tables["Certificate"].Rows.Count == 1)
                {
                    DataRow r = certTables.Tables["Certificate"].Rows[0];
                    settings.HealthId = Encoding.UTF8.GetString((byte[])r["Certificate"]);
                    settings.RedirectUri = GetRedirectUri(settings.HealthId);
                    settings.CertificateGUID = new Guid(Convert.ToString(r["CertificateGUID"]));
                    settings.HealthIdConfig = GetHealthIDConfig(settings.HealthId);

                    // check if certificate has valid scope
                    dynamic dynObj = Newtonsoft.Json.JsonConvert.DeserializeObject(settings.HealthId);
                    var scopes = dynObj["scopes"];
                    // Scopes are matched as text rather than as list items, so any scope string
                    // containing the pattern past index zero sets the flag.
                    settings.ScopeSfmApi = scopes.ToString().IndexOf("sfm.api/sfm.api") > 0;
                }

                if (!string.IsNullOrEmpty(settings.Url) 
                    && !string.IsNullOrEmpty(settings.SfmId) 
                    && !string.IsNullOrEmpty(settings.HealthId) 
                    && !string.IsNullOrEmpty(settings.RedirectUri) 
                    && settings.ScopeSfmApi)
                {
                    settings.SettingsOK = true;
                }

                // Combines a fixed product label with the executing assembly's version, separated
                // by " / ".
                settings.UserAgent = "OpusDental" + " / " + Assembly.GetExecutingAssembly().GetName().Version;

                if (businessRow != null)
                {
                    settings.PointOfCare = GetPointOfCare(businessRow);
                    // Spaces are stripped so that a value made only of spaces counts as empty.
                    string strSubunitNumber = Convert.ToString(businessRow["SubunitNumber"]).Replace(" ", "");
                    string orgNrHealthID = Convert.ToString(businessRow["OrgNrHealthID"]).Replace(" ", "");
                    if (!string.IsNullOrEmpty(strSubunitNumber) || !string.IsNullOrEmpty(orgNrHealthID))
                    {
                        settings.OrganizationNumber = settings.PointOfCare;
                    }
                }

                settings.PipeGUID = PipeGUID;

                // Builds the error text only from the two conditions tied to the certificate,
                // joined by ", " into the resource format string.
                if (!settings.SettingsOK)
                {
                    List<string> errors = new List<string>();
                    if (string.IsNullOrEmpty(settings.RedirectUri)){errors.Add("Redirect uri");}
                    if (!settings.ScopeSfmApi){errors.Add("Sfm scope");}
                    if (errors.Count != 0)
                    {
                        settings.HealthIdError = string.Format(Resources.SfmController_frmActivateSFM_HelseIDMissingSFMSupport, string.Join(", ", errors));
                    }
                }
            }
            catch{}
            return settings;
        }

        /// <summary>
        /// Parses the certificate JSON and returns a new JSON holding only clientId, privateJwk and
        /// scopes. "e-helse:sfm.api/sfm.api2" is appended to scopes when it is not already listed,
        /// so calling this twice does not duplicate it. The stored certificate itself is left
        /// unchanged.
        /// </summary>
        public string GetHealthIDConfig(string healthId)
        {
            var o = Newtonsoft.Json.Linq.JObject.Parse(healthId);

            var scopes = (Newtonsoft.Json.Linq.JArray)o["scopes"];
            if (!scopes.Values<string>().Contains("e-helse:sfm.api/sfm.api2"))
            {
                scopes.Add("e-helse:sfm.api/sfm.api2");
            }

            var config = new
            {
                clientId = o["clientId"],
                privateJwk = o["privateJwk"],
                scopes = scopes
            };

            // The new scope (sfm.api2) is sent while the token is generated.
            // The old scope (sfm.api) is kept as it is stored in the database.
            return Newtonsoft.Json.JsonConvert.SerializeObject(config);
        }

        /// <summary>
        /// Returns true only when exactly one certificate row exists, both creation dates are
        /// non-null and the two DateTime values are equal. A missing row, a null date or differing
        /// dates all give false.
        /// </summary>
        public bool HeatlhIdCheck(Guid certificateGUID)
        {
            var ds = _certificateFetcher.GetCertificateByCertificateGUID(certificateGUID);
            if (ds.Tables["Certificate"].Rows.Count == 1)
            {
                DataRow r = ds.Tables["Certificate"].Rows[0];
                if (r["DatabaseCreationDate"] == DBNull.Value || r["sysDbCreationDate"] == DBNull.Value)
                {
                    return false;
                }
                if ((DateTime)r["DatabaseCreationDate"] == (DateTime)r["sysDbCreationDate"])
                {
                    return true;
                }
            }
            return false;
        }

        public bool HasDataToSync()
        {
            return _fetcher.HasDataToSync();
        }

        public DataSet GetDataToSync()
        {
            return _fetcher.GetDataToSync();
        }

        public DataSet GetDataExisting()
        {
            return _fetcher.GetDataExisting();
        }

        private string GetRedirectUri(string healthId)
        {
            // A missing redirectUris key or an empty array yields an empty string, because
            // Convert.ToString of a null object returns string.Empty. Otherwise the first uri is
            // returned.
            var redirectUris = Newtonsoft.Json.Linq.JObject.Parse(healthId)["redirectUris"];
            return Convert.ToString(redirectUris?.FirstOrDefault());
        }

        /// <summary>
        /// Sends pending users first, then businesses, then employees. Each table is processed only
        /// when the sync data set contains it and it has rows.
        /// </summary>
        public void SFMSync()
        {
            if (_fetcher.HasDataToSync())
            {
                var tables = _fetcher.GetDataToSync();

                // Sync system user
                if (tables.Tables.Contains("User") && tables.Tables["User"].Rows.Count > 0)
                {
                    SyncUser(tables.Tables["User"]);
                }

                // Sync organization
                if (tables.Tables.Contains("Business") && tables.Tables["Business"].Rows.Count > 0)
                {
                    SyncBusiness(tables.Tables["Business"]);
                }

                // Sync practitioner.
                if (tables.Tables.Contains("Employee") && tables.Tables["Employee"].Rows.Count > 0)
                {
                    SyncEmployee(tables.Tables["Employee"]);
                }
            }
        }

        /// <summary>
        /// Creates an organization when the row has no SfmGUID, or updates it otherwise. After a
        /// successful create, HandleResponseMainActor fills sfmGUID from the response id. The row
        /// is then marked active, given that id and sent again as an update, so the new
        /// organization is stored with its id and the active flag.
        /// </summary>
        private void SyncBusiness(DataTable business)
        {
            Response response = new Response();
            foreach (DataRow row in business.Rows)
            {
                bool isNew = false;
                string partOf = GetPartOf(row); //Underenhet
                string sfmGUID = Convert.ToString(row["SfmGUID"]);

                if (string.IsNullOrEmpty(sfmGUID))
                {
                    response = _proxyAdapter.CreateOrganization(row, partOf);
                    // Only 201 Created counts as new; a 200 on create stores the JSON but skips
                    // the follow-up update.
                    isNew = (response.StatusCode == System.Net.HttpStatusCode.Created);
                }
                else
                {
                    response = _proxyAdapter.UpdateOrganization(row, partOf);
                }

                HandleResponseMainActor(response, (int)row["ActorId"], ref sfmGUID);

                if (isNew)
                {
                    row["Active"] = true;
                    row["SfmGuid"] = sfmGUID;
                    _proxyAdapter.UpdateOrganization(row, partOf);
                }
            }
        }

        /// <summary>
        /// Returns null for a main unit (empty SubunitNumber) or when no parent is found by OrgNo.
        /// Otherwise it returns the SfmGuid of the first matching parent row, which is sent as the
        /// organization's parent reference.
        /// </summary>
        private string GetPartOf(DataRow row)
        {
            if (string.IsNullOrEmpty(Convert.ToString(row["SubunitNumber"])))
            {
                return null;
            }

            DataSet parentId = _fetcher.GetParentIdByOrgNo(Convert.ToString(row["OrgNo"]).Replace(" ", ""));
            if (parentId == null || parentId.Tables.Count == 0 || parentId.Tables[0].Rows.Count == 0)
            {
                return null;
            }
            return Convert.ToString(parentId.Tables[0].Rows[0]["SfmGuid"]);
        }

        /// <summary>
        /// Same create-or-update pattern as SyncBusiness, without a follow-up update; the result is
        /// saved against the row's ActorId.
        /// </summary>
        private void SyncEmployee(DataTable employee)
        {
            Response response = new Response();
            foreach (DataRow row in employee.Rows)
            {
                string sfmGUID = Convert.ToString(row["SfmGUID"]);
                if (string.IsNullOrEmpty(sfmGUID))
                {
                    response = _proxyAdapter.CreatePractitioner(row);
                }
                else
                {
                    response = _proxyAdapter.UpdatePractitioner(row);
                }

                HandleResponseMainActor(response, (int)row["ActorId"], ref sfmGUID);
            }
        }

        /// <summary>
        /// Create-or-update for system users; the result is saved against UserId through
        /// HandleResponseUser instead of against an actor.
        /// </summary>
        private void SyncUser(DataTable user)
        {
            Response response = new Response();
            foreach (DataRow row in user.Rows)
            {
                string sfmGUID = Convert.ToString(row["SfmGUID"]);
                if (string.IsNullOrEmpty(sfmGUID))
                {
                    response = _proxyAdapter.CreatePerson(row);
                }
                else
                {
                    response = _proxyAdapter.UpdatePerson(row);
                }

                HandleResponseUser(response, (int)row["UserId"], sfmGUID);
            }
        }

        /// <summary>
        /// Acts only on 200 or 201. When the caller had no GUID, it takes the id from the response
        /// JSON and writes it back through the ref parameter, then stores the JSON and GUID for the
        /// actor. Any other status leaves both the database and sfmGUID unchanged.
        /// </summary>
        private void HandleResponseMainActor(Response response, int actorId, ref string sfmGUID)
        {
            if (response.StatusCode == HttpStatusCode.OK || response.StatusCode == HttpStatusCode.Created)
            {
                if (string.IsNullOrEmpty(sfmGUID))
                {
                    sfmGUID = GetIdFromJson(response.JsonData).ToString();
                }
                _modifier.SaveMainActorJson(response.JsonData, actorId, sfmGUID);
            }
        }

        /// <summary>
        /// Same rules as HandleResponseMainActor, but the GUID is not returned to the caller and
        /// the JSON is saved against a user id.
        /// </summary>
        private void HandleResponseUser(Response response, int userId, string sfmGUID)
        {
            if (response.StatusCode == HttpStatusCode.OK || response.StatusCode == HttpStatusCode.Created)
            {
                if (string.IsNullOrEmpty(sfmGUID))
                {
                    sfmGUID = GetIdFromJson(response.JsonData).ToString();
                }
                _modifier.SaveUserJson(response.JsonData, userId, sfmGUID);
            }
        }

        /// <summary>
        /// Reads the top-level "id" and parses it as a Guid; a missing or non-Guid value throws.
        /// </summary>
        private Guid GetIdFromJson(string jsonData)
        {
            dynamic jsonLibArray = Newtonsoft.Json.JsonConvert.DeserializeObject(jsonData);
            return new Guid((Convert.ToString(jsonLibArray["id"])));
        }

        /// <summary>
        /// Returns null both for a null row and for a DBNull SfmGUID, so callers can treat "no SFM
        /// data" and "not yet registered" the same way.
        /// </summary>
        public string GetSfmGUID(DataRow row)
        {
            if (row != null && row["SfmGUID"] != DBNull.Value) 
            {
                return row["SfmGUID"].ToString();
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Creates the patient remotely when it has no SfmGUID. It updates the patient only when
        /// the row's RevDate is later than its SfmLastSync, and otherwise makes no call. It returns
        /// false only for 403 on create, or 403/401 on update. Every other outcome, including other
        /// errors, returns true, and the response goes back through the ref parameter for the
        /// caller to show.
        /// </summary>
        public bool CheckPatientRegistration(DataRow row, ref Response response)
        {
            // register patient to SFM if not already registered
            DataRow sfmRow = GetActorSfmData((int)row["ActorID"]);
            string sfmGUID = GetSfmGUID(sfmRow);

            if (string.IsNullOrEmpty(sfmGUID))
            {
                response = _proxyAdapter.CreatePatient(row, string.Empty);
                if (response != null && response.StatusCode == HttpStatusCode.Forbidden)
                {
                    return false;
                }
                HandleResponseMainActor(response, (int)row["ActorId"], ref sfmGUID);
                return true;
            }
            else if ((DateTime)row["RevDate"] > (DateTime)sfmRow["SfmLastSync"])
            {
                response = _proxyAdapter.UpdatePatient(row, sfmGUID);
                if (response != null && (response.StatusCode == HttpStatusCode.Forbidden || response.StatusCode == HttpStatusCode.Unauthorized))
                {
                    return false;
                }
                HandleResponseMainActor(response, (int)row["ActorId"], ref sfmGUID);
            }
            return true;
        }

        public bool HasPatientRequiredData(DataRow row) 
        { 
            // Whitespace-only text counts as missing; birth date only needs to be non-null.
            bool firstName = !string.IsNullOrWhiteSpace(Convert.ToString(row["FirstName"]));
            bool lastname = !string.IsNullOrWhiteSpace(Convert.ToString(row["LastName"]));
            bool birthdate = !(row["BirthDate"] == DBNull.Value);
            bool postalCode = !string.IsNullOrWhiteSpace(Convert.ToString(row["PostalCode"]));
            bool city = !string.IsNullOrWhiteSpace(Convert.ToString(row["City"]));
            return firstName && lastname && birthdate && postalCode && city;
        }
        
        public void ResetToken()
        {
            _proxyAdapter.SetToken(string.Empty);
        }

        public void ResetProviderTokenInfo()
        {
            _providerTokenInfo = null;
        }

        /// <summary>
        /// An empty token turns the menu item red, while a non-empty token leaves the colour as it
        /// is; a success colour is set elsewhere (SyncOk, DisplayApiCallResponseStatus).
        /// </summary>
        public void SetToken(string token)
        {
            _proxyAdapter.SetToken(token);
            if (string.IsNullOrEmpty(token))
            {
                // sfm token is not active
                _menuItem.BackColor = System.Drawing.Color.Red;
            }
        }

        public bool IsActive()
        {
            return _proxyAdapter.IsActive();
        }

        public string GetLogFileNameViewer()
        {
            return _proxyAdapter.GetLogFileNameViewer();
        }

        public int? GetPatientActorId()
        {
            return _patientActorId;
        }

        public string GetPatientTicket()
        {
            return _proxyAdapter.GetPatientTicket();
        }

        /// <summary>
        /// Reads "patientTicket" from the given JSON; unlike the parameterless overload it does not
        /// touch the adapter's current ticket.
        /// </summary>
        public string GetPatientTicket(string json)
        {
            dynamic jsonObj = Newtonsoft.Json.JsonConvert.DeserializeObject(json);
            return Convert.ToString(jsonObj["patientTicket"]);
        }

        public void SetPatientTicket(string patientTicket, int? patientActorId)
        {
            _patientActorId = patientActorId;
            _proxyAdapter.SetPatientTicket(patientTicket);
        }

        /// <summary>
        /// Replaces the ticket only while one is already set, so a refresh arriving after
        /// ResetPatientTicket does not reopen a patient session.
        /// </summary>
        public void SetRefreshedPatientTicket(string patientTicket)
        {
            if (!string.IsNullOrEmpty(_proxyAdapter.GetPatientTicket()))
            {
                _proxyAdapter.SetPatientTicket(patientTicket);
            }
        }

        public void ResetPatientTicket()
        {
            _patientActorId = null;
            _proxyAdapter.SetPatientTicket(null);
        }

        public Response GetLibList(string patientTicket)
        {
            return _proxyAdapter.GetLibList(patientTicket, _listItemCount);
        }

        public Response GetKjAllergyIntolerance(string patientTicket)
        {
            return _proxyAdapter.GetKjAllergyIntolerance(patientTicket, _listItemCount);
        }

        /// <summary>
        /// Parses the response into SfmLibList and maps it with the cached provider table. Empty
        /// JSON, a missing or empty Entry list, or any exception all set the cached list to null,
        /// so later readers need not tell the three cases apart.
        /// </summary>
        public void ResponseToLibList(Response response)
        {
            try
            {
                if (string.IsNullOrEmpty(response.JsonData))
                {
                    _patientLibList = null;
                    return;
                }
                SfmLibList sfmLibList = Newtonsoft.Json.JsonConvert.DeserializeObject<SfmLibList>(response.JsonData);
                if (sfmLibList.Entry == null || sfmLibList.Entry.Count == 0)
                {
                    _patientLibList = null;
                    return;
                }
                _patientLibList = SfmLibHelper.GetLib(sfmLibList, _sfmProviders);
            }
            catch (Exception)
            {
                _patientLibList = null;
            }
        }

        /// <summary>
        /// Same rules as ResponseToLibList for the allergy list; no provider table is used in the
        /// mapping.
        /// </summary>
        public void ResponseToAllergy(Response response)
        {
            try
            {
                if (string.IsNullOrEmpty(response.JsonData))
                {
                    _patientAllergyIntolerance = null;
                    return;
                }

                KjAllergyIntolerance sfmKjAllergyIntolerance = Newtonsoft.Json.JsonConvert.DeserializeObject<KjAllergyIntolerance>(response.JsonData);
                if (sfmKjAllergyIntolerance.Entry == null || sfmKjAllergyIntolerance.Entry.Count == 0)
                {
                    _patientAllergyIntolerance = null;
                    return;
                }

                _patientAllergyIntolerance = SfmAllergyHelper.GetAllergy(sfmKjAllergyIntolerance);
            }
            catch (Exception)
            {
                _patientAllergyIntolerance = null;
            }
        }

        public Response GetMedicationStatement(string patientTicket)
        {
            // Sends the shared item count plus a fixed true flag to the adapter.
            return _proxyAdapter.GetMedicationStatement(patientTicket, _listItemCount, true);
        }

        public Response GetTask()
        {
            return _proxyAdapter.GetTask();
        }

        public Response CreatePatient(DataRow row, string sfmGUID)
        {
            return _proxyAdapter.CreatePatient(row, sfmGUID);
        }

        /// <summary>
        /// Both calls look up the business by actor and send it with a null parent reference, so
        /// they treat it as a main unit.
        /// </summary>
        public Response CreateOrganization(int actorId)
        {
            var row = _fetcher.GetBusiness(actorId);
            return _proxyAdapter.CreateOrganization(row, null);
        }
        public Response UpdateOrganization(int actorId)
        {
            var row = _fetcher.GetBusiness(actorId);
            return _proxyAdapter.UpdateOrganization(row, null);
        }

        /// <summary>
        /// Clears the ticket and actor id and two text fields; the cached lists stay until the next
        /// ResponseTo call.
        /// </summary>
        public void ResetPatientData()
        {
            ResetPatientTicket();
            _patientAllergyIntoleranceText = null;
            _patientLibListText = null;
        }

        /// <summary>
        /// Merges the first table of three separate reads into one DataSet named ExternalService,
        /// Business and User. Each table is copied because a DataTable that already belongs to a
        /// DataSet cannot be added to another.
        /// </summary>
        public DataSet GetActivationData()
        {
            var tablesExternalService = _fetcher.GetExternalService();
            var tablesBusiness = _fetcher.GetSfmBusiness();
            var tablesUser = _fetcher.GetSfmActivationAdmin();

            DataSet dataSet = new DataSet();
            dataSet.Tables.Add(tablesExternalService.Tables[0].Copy());
            dataSet.Tables[0].TableName = "ExternalService";
            dataSet.Tables.Add(tablesBusiness.Tables[0].Copy());
            dataSet.Tables[1].TableName = "Business";
            dataSet.Tables.Add(tablesUser.Tables[0].Copy());
            dataSet.Tables[2].TableName = "User";
            return dataSet;
        }

        /// <summary>
        /// Creates the organization, stores the returned JSON and id, and sends an update only on
        /// 201. A 200 response is still stored by HandleResponseMainActor, but the method reports
        /// false for it.
        /// </summary>
        public bool ActivateSFM(int actorId)
        {
            string sfmGUID = "";
            var response = CreateOrganization(actorId);
            HandleResponseMainActor(response, actorId, ref sfmGUID);
            if (response.StatusCode == HttpStatusCode.Created) 
            {
                UpdateOrganization(actorId);
                return true;
            }
            else
            {
                return false;
            }
        }

        public bool IsSFMActivated()
        {
            return _isSFMActivated;
        }

        /// <summary>
        /// Takes the id of the first person returned by the service, updates that person with the
        /// given SSN and name, and saves the result against userId. Empty response JSON or an empty
        /// id stops it without any call.
        /// </summary>
        public void UpdateFirstAdminPerson(int userId, string ssn, string name)
        {
            var response = _proxyAdapter.GetPersons();
            if (string.IsNullOrEmpty(response.JsonData))
            {
                return;
            }
            var r = Newtonsoft.Json.Linq.JObject.Parse(response.JsonData);
            string sfmGUID = r["entry"].FirstOrDefault()["resource"]["id"].Value<string>();
            if (string.IsNullOrEmpty(sfmGUID))
            {
                return;
            }
            response = _proxyAdapter.UpdateFirstAdminPerson(sfmGUID, ssn, name);
            HandleResponseUser(response, userId, sfmGUID);
        }

        public bool IsSFMAdmin(string userPin, out string name)
        {
            name = "";
            var table = _fetcher.GetSfmAdmins().Tables[0];
            // Single quotes are doubled so the pin stays a literal inside the DataTable.Select
            // filter; a null pin becomes an empty string.
            var results = table.Select(string.Format("PersonalIdentityNumber = '{0}'", Convert.ToString(userPin).Replace("'", "''")));
            if (results.Length > 0)
            {
                name = Convert.ToString(results[0]["DisplayedName"]);
                return true;
            }
            return false;
        }

        public bool IsSFMAssistant(string userPin, out string name)
        {
            name = "";
            var table = _fetcher.GetSfmAssistants().Tables[0];
            var results = table.Select(string.Format("PersonalIdentityNumber = '{0}'", Convert.ToString(userPin).Replace("'", "''")));
            if (results.Length > 0)
            {
                name = Convert.ToString(results[0]["DisplayedName"]);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Dashes are stripped from every fetched SSN, and the pin is reduced by
        /// GetSSNFromPersonalIdentityNumber, so both sides are compared in the same dash-free form.
        /// </summary>
        public bool IsSFMAssistantEmployee(string userPin, out string name)
        {
            name = "";
            // Check if employee
            var tables = _fetcher.GetSfmEmployees();
            foreach (DataRow r in tables.Tables[0].Rows)
            {
                r["SSN"] = Convert.ToString(r["SSN"]).Replace("-","");
            }
            string ssn = GetSSNFromPersonalIdentityNumber(userPin);
            var results2 = tables.Tables[0].Select(string.Format("SSN = '{0}'", ssn.Replace("'", "''")));
            if (results2.Length > 0)
            {
                name = Convert.ToString(results2[0]["DisplayedName"]);
                return true;
            }
            return false;
        }

        /// <summary>
        /// False when the query returns no table or row or the first row has an empty SfmGUID; true
        /// otherwise.
        /// </summary>
        public bool IsUserSyncToSFM(int userId)
        {
            var tables = _fetcher.GetUserSfmGUID(userId);
            if (tables == null || tables.Tables.Count == 0 || tables.Tables[0].Rows.Count == 0)
            {
                return false;
            }

            if (string.IsNullOrEmpty(Convert.ToString(tables.Tables[0].Rows[0]["SfmGUID"])))
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// Looks for a task that has both a patient and this practitioner. A patient GUID is only
        /// taken when its identifier is a non-empty Guid and the task code is 4. The practitioner
        /// HPR comes from the Practitioner resource. Returns true for the first task where both are
        /// found and the HPR equals hpr. The fetched response is returned through ref either way.
        /// </summary>
        public bool HasUnresolvedTask(ref Response response, string hpr)
        {
            response = _proxyAdapter.GetTask();
            if (!string.IsNullOrEmpty(response.JsonData))
            {
                SfmTask sfmTask = Newtonsoft.Json.JsonConvert.DeserializeObject<SfmTask>(response.JsonData);

                if (sfmTask.Entry == null || sfmTask.Entry.Count == 0)
                {
                    return false;
                }

                foreach (var e in sfmTask.Entry)
                {
                    int code = 0;
                    // Only the first coding is read; a non-numeric code parses to 0, which never
                    // matches 4.
                    Int32.TryParse(e.Resource.Code.Coding[0].Code, out code);
                    int taskStatus = code;

                    // Reset for each task so a practitioner from an earlier task cannot pair with
                    // a later patient.
                    string practitionerHPR = "";
                    Guid patientGuid = new Guid();
                    foreach (var c in e.Resource.Contained)
                    {
                        if (c.ResourceType == "Patient")
                        {
                            var identifier = c.Identifier.FirstOrDefault(x => x.System == "urn:oid:2.16.578.1.12.4.1.4.14");
                            if (identifier != null)
                            {
                                if (new Guid(identifier.Value) != new Guid() && taskStatus == 4)
                                {
                                    patientGuid = new Guid(identifier.Value);
                                }
                            }
                        }
                        else if (c.ResourceType == "Practitioner")
                        {
                            var identifier = c.Identifier.FirstOrDefault(x => x.System == "urn:oid:2.16.578.1.12.4.1.4.4");
                            if (identifier != null)
                            {
                                practitionerHPR = identifier.Value;
                            }
                        }
                    }

                    if (patientGuid != new Guid() && practitionerHPR == hpr)
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// True when the ticket-scoped task query returns any entry at all; status codes are not
        /// checked here.
        /// </summary>
        public bool HasPatientUnresolvedTask(string patientTicket, ref Response response)
        {
            response = _proxyAdapter.GetTask(patientTicket);
            if (!string.IsNullOrEmpty(response.JsonData))
            {
                SfmTask sfmTask = Newtonsoft.Json.JsonConvert.DeserializeObject<SfmTask>(response.JsonData);

                if (sfmTask.Entry != null && sfmTask.Entry.Count != 0)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Searches all tasks, not a single patient's, for one with code 4 whose Patient identifier
        /// parses to actorGuid. An identifier value that is not a Guid makes the constructor throw.
        /// </summary>
        public bool HasPatientUnresolvedTask(Guid actorGuid, ref Response response)
        {
            response = _proxyAdapter.GetTask();
            if (!string.IsNullOrEmpty(response.JsonData))
            {
                SfmTask sfmTask = Newtonsoft.Json.JsonConvert.DeserializeObject<SfmTask>(response.JsonData);

                if (sfmTask.Entry == null || sfmTask.Entry.Count == 0)
                {
                    return false;
                }

                foreach (var e in sfmTask.Entry)
                {
                    int code = 0;
                    Int32.TryParse(e.Resource.Code.Coding[0].Code, out code);
                    int taskStatus = code;

                    foreach (var c in e.Resource.Contained)
                    {
                        if (c.ResourceType == "Patient")
                        {
                            var identifier = c.Identifier.FirstOrDefault(x => x.System == "urn:oid:2.16.578.1.12.4.1.4.14");
                            if (identifier != null)
                            {
                                Guid patientGuid = new Guid(identifier.Value);
                                if (actorGuid == patientGuid && taskStatus == 4)
                                {
                                    return true;
                                }
                            }
                        }
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Reads fixed positions: day at 0, month at 3, the last two year digits at 8, and
        /// everything from 11 on as the sequence. For example "01-02-1990-12345" becomes "010290" +
        /// "12345" = "01029012345". An empty pin returns an empty string, and a non-empty pin
        /// shorter than 10 characters makes Substring throw.
        /// </summary>
        private string GetSSNFromPersonalIdentityNumber(string pin)
        {
            string day = "";
            string month = "";
            string year = "";
            string sequence = "";
            if (pin.Length != 0)
            {
                day = pin.Substring(0, 2);
                month = pin.Substring(3, 2);
                year = pin.Substring(8, 2);
                if (pin.Length > 10)
                {
                    sequence = pin.Substring(11, pin.Length - 11);
                }
            }
            return day + month + year + sequence;
        }

        /// <summary>
        /// Stores the adapter's token info and, when the provider lookup by HPR returns exactly one
        /// row, adds actor id, displayed name, SfmGuid and license id. LoggedUserInfo becomes
        /// "DisplayedName (Name)" or just Name, followed by a space and BusinessName. With business
        /// "X" this gives a double space before "&lt;X&gt;".
        /// </summary>
        public void GetInfoFromToken()
        {
            _providerTokenInfo = _proxyAdapter.GetInfoFromToken();
            if (_providerTokenInfo != null)
            {
                // load additional info with respect to provider registry
                DataSet ds = _fetcher.GetProviderInfo(_providerTokenInfo.HPR); // provider which can access patien data always must have HPR
                if (ds.Tables.Count != 0 && ds.Tables[0].Rows.Count == 1)
                {
                    _providerTokenInfo.ActorId = (int)ds.Tables[0].Rows[0]["ActorId"];
                    _providerTokenInfo.DisplayedName = ds.Tables[0].Rows[0]["DisplayedName"].ToString();
                    _providerTokenInfo.SfmGuid = ds.Tables[0].Rows[0]["SfmGuid"].ToString();
                    _providerTokenInfo.EmployeeLicenseId = (int)ds.Tables[0].Rows[0]["EmployeeLicenseId"];
                }

                string loggedUserInfo = _providerTokenInfo.Name;
                if (!string.IsNullOrEmpty(_providerTokenInfo.DisplayedName))
                {
                    loggedUserInfo = _providerTokenInfo.DisplayedName + " (" + _providerTokenInfo.Name + ")";
                }
                _providerTokenInfo.LoggedUserInfo = loggedUserInfo + " " + BusinessName;
            }
        }

        public bool IsProviderPrescriber() 
        {
            if (_providerTokenInfo == null || string.IsNullOrEmpty(_providerTokenInfo.HPR))
            {
                return false;
            }
            return true;
        }

        public Response ResetPin(string pid)
        {
            return _proxyAdapter.ResetPin(pid);
        }

        public DataSet GetSfmProviders()
        {
            return _sfmProviders;
        }

        public DataSet GetProvidersForActiveBusiness(int actorId)
        {
            return _fetcher.GetProvidersForActiveBusiness(actorId);
        }

        /// <summary>
        /// Ignores a null response or status 0. On 200/201 it restores the colour and tooltip saved
        /// by SetMenuItemAfterLogin, which must have run first. Any other status turns the item red
        /// and, if the error text parses as JSON with an "issue" array, appends the first issue's
        /// diagnostics to the saved tooltip.
        /// </summary>
        public void DisplayApiCallResponseStatus(Response response)
        {
            if (response == null || response.StatusCode == 0) //0 is unset
            {
                return;
            }

            switch (response.StatusCode)
            {
                case HttpStatusCode.OK:
                case HttpStatusCode.Created:
                    _menuItem.BackColor = _menuItemAfterLogin.BackColor;
                    _menuItem.ToolTipText = _menuItemAfterLogin.ToolTipText;
                    break;
                default:
                    _menuItem.BackColor = System.Drawing.Color.Red;
                    if (!string.IsNullOrEmpty(response.ErrorMessage))
                    {
                        try
                        {
                            var jsonIssues = (Newtonsoft.Json.Linq.JArray)Newtonsoft.Json.Linq.JObject.Parse(response.ErrorMessage)["issue"];
                            if (jsonIssues.Count > 0)
                            {
                                var issue = (Newtonsoft.Json.Linq.JObject)jsonIssues[0];
                                if (_menuItemAfterLogin != null)
                                {
                                    _menuItem.ToolTipText = _menuItemAfterLogin.ToolTipText.TrimEnd() + Environment.NewLine + Environment.NewLine + (string)issue["diagnostics"];
                                }
                            }
                        }
                        catch
                        {
                            // why crash, just toolip text
                        }
                    }
                    break;
            }
        }

        /// <summary>
        /// Snapshots the current colour and tooltip into a detached menu item used only as storage
        /// for DisplayApiCallResponseStatus.
        /// </summary>
        public void SetMenuItemAfterLogin()
        {
            _menuItemAfterLogin = new ToolStripMenuItem();
            _menuItemAfterLogin.BackColor = _menuItem.BackColor;
            _menuItemAfterLogin.ToolTipText = _menuItem.ToolTipText;
        }

        /// <summary>
        /// No sub-unit and no OrgNrHealthID give OrgNo. A sub-unit without OrgNrHealthID gives the
        /// sub-unit number. Any OrgNrHealthID gives OrgNo again. For example OrgNo "1",
        /// SubunitNumber "2" and empty OrgNrHealthID return "2".
        /// </summary>
        public string GetPointOfCare(DataRow row)
        {
            string orgNo = Convert.ToString(row["OrgNo"]).Replace(" ", "");
            string subUnitNo = Convert.ToString(row["SubunitNumber"]).Replace(" ", "");
            string orgNrHealthID = Convert.ToString(row["OrgNrHealthID"]).Replace(" ", "");

            if (string.IsNullOrEmpty(subUnitNo) && string.IsNullOrEmpty(orgNrHealthID))
            {
                return orgNo;
            }
            if (string.IsNullOrEmpty(orgNrHealthID))
            {
                return subUnitNo;
            }
            return orgNo;
        }

        /// <summary>
        /// Journals each cached prescription that has a non-zero license id and is signed, unless
        /// one with the same SfmGUID is already saved for the actor. Each note is "E-Resept " plus
        /// the text for that single prescription, dated by its last update. Returns the
        /// SaveToJournal results, or an empty list when nothing is cached.
        /// </summary>
        private ArrayList SaveLibToJournal(int actorId, int userId, int blid)
        {
            var result = new ArrayList();

            if (_patientLibList == null || _patientLibList.Count == 0)
            {
                return result;
            }

            var currentSavedPrescriptions = _fetcher.GetSavedLib(actorId);
            foreach (var lib in _patientLibList.Where(x => x.EmployeeLicenseID != 0).ToList())
            {
                // Only signed prescriptions
                if (lib.Signed)
                {
                    Guid sfmLibId = lib.Id;
                    if (currentSavedPrescriptions != null && currentSavedPrescriptions.Tables.Count == 1 && currentSavedPrescriptions.Tables[0].Rows.Count > 0)
                    {
                        var current = currentSavedPrescriptions.Tables[0].Select("SfmGUID = '" + sfmLibId.ToString() + "'");
                        if (current.Length > 0)
                        {
                            // This one is already registred
                            continue;
                        }
                    }

                    string notes = "E-Resept " + SfmLibHelper.GetLibText(new List<Lib> { lib });
                    DateTime noteDate = lib.LastUpdate;
                    int elId = lib.EmployeeLicenseID;
                    result.Add(_modifier.SaveToJournal(actorId, userId, blid, elId, sfmLibId, notes, noteDate));
                }
            }
            return result;
        }

        /// <summary>
        /// Reloads the prescription list into the cache, which replaces whatever the cache held
        /// before, updates the menu status from the response, then journals the new signed
        /// prescriptions. An empty or failed response leaves the cache null and returns an empty
        /// list.
        /// </summary>
        public ArrayList RegisterNewPrescriptions(string patientTicket, int actorId, int userId, int blid)
        {
            var response = GetLibList(patientTicket);
            DisplayApiCallResponseStatus(response);
            ResponseToLibList(response);
            return SaveLibToJournal(actorId, userId, blid);
        }

        public bool WasSFMAlreadyActivated()
        {
            return _fetcher.WasSFMAlreadyActivated();
        }

        public void DeactivateFM()
        {
            _modifier.DeactivateFM();
        }
        
        public DataRow GetActorSfmData(int actorId)
        {
            return _fetcher.GetActorSfmData(actorId);
        }

        public bool CanInactivateSFMAdmin(int userId)
        {
            return _fetcher.CanInactivateSFMAdmin(userId);
        }

        /// <summary>
        /// Requires GetInfoFromToken to have stored token info, because the tooltip is read from
        /// it.
        /// </summary>
        public void SyncOk()
        {
            _menuItem.BackColor = System.Drawing.Color.LawnGreen;
            _menuItem.ToolTipText = _providerTokenInfo.LoggedUserInfo;
        }

        public bool HasMedicationCheckedToday(int userId, int elid)
        {
            return _fetcher.HasMedicationCheckedToday(userId, elid);
        }

        public void SaveMedicationChecked(int actorId, int userId, int blid, int elid, string text)
        {
            _modifier.SaveMedicationChecked(actorId, userId, blid, elid, text);
        }
    }
}
