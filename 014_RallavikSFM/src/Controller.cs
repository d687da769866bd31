/*
 * Wraps SFM REST calls behind one object. The constructor reads the HealthId JSON settings and
 * creates the SFMHandler that every API method goes through. Before making calls, a caller sets
 * the base URL with SetSfmUrl and the bearer token with SetToken. Each API method then builds a
 * relative path, adding an escaped query string or a payload where needed. It hands that path to
 * the handler's GET, POST or PUT along with the URL, token and point of care. The settings fields
 * are static, so the most recently constructed controller or the latest SetSfmUrl call decides
 * them for every instance.
 */
using System;
using System.Collections.Generic;
using Rallavik.SFM.Commands;
using Rallavik.SFM.Helpers;
using Rallavik.SFM.Models;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using OPUS.BusinessLogic.Entities.SFM;

namespace Rallavik.SFM
{
    public class Controller
    {
        /// <summary>
        /// Created once in the constructor, with the actor id as its second argument; every request
        /// method below goes through it.
        /// </summary>
        private SFMHandler _sfmHandler;

        /// <summary>
        /// The logging settings are static and shared by all controllers; only LogFileNameViewer
        /// has a getter here.
        /// </summary>
        public static bool IsLogToFile;
        public static string LogFileName;
        public static string LogFileNameViewer;

        public string SfmId { get; set; }
        /// <summary>
        /// Static, so building a second Controller replaces these values for all existing instances
        /// as well.
        /// </summary>
        private static dynamic _jsonHealthId { get; set; }
        private static string _sfmUrl { get; set; }
        private static string _audience { get; set; }
        private static string _authorizationUrl { get; set; }
        private static string _clientId { get; set; }
        private static string _kid { get; set; }
        private static string _redirectUri { get; set; }
        /// <summary>
        /// Becomes true only after SetToken is given a non-empty string, and false again if it is
        /// set to null or "".
        /// </summary>
        public bool IsActive
        {
            get
            {
                return (!string.IsNullOrEmpty(_token));
            }
        }
        private string _token { get; set; }
        private string _pointOfCare { get; set; }
        private string _patientTicket { get; set; }
        internal string RallavikVersion { get; set; }

        /// <summary>
        /// healthId must be JSON with authority, clientId, rsaPrivateKey and privateJwk keys, and
        /// privateJwk must itself parse as JSON containing kid.
        /// </summary>
        public Controller(string sfmId, string healthId, string redirectUri, string rallavikVersion, string pointOfCare, int actorId, string userAgent)
        {
            SfmId = sfmId;
            RallavikVersion = rallavikVersion;
            _redirectUri = redirectUri;
            _jsonHealthId = JsonConvert.DeserializeObject<dynamic>(healthId);
            _audience = Convert.ToString(_jsonHealthId["authority"]);
            // The token endpoint is the authority plus "/connect/token", so an authority of A
            // gives A/connect/token.
            _authorizationUrl = _audience + "/connect/token";
            _clientId = Convert.ToString(_jsonHealthId["clientId"]);
            var rsaPrivateKey = Convert.ToString(_jsonHealthId["rsaPrivateKey"]);
            // Convert.ToString turns the privateJwk token into JSON text, which is then parsed a
            // second time to read kid.
            var privateJwk = JsonConvert.DeserializeObject<dynamic>(Convert.ToString(_jsonHealthId["privateJwk"]));
            _kid = Convert.ToString(privateJwk["kid"]);
            _sfmHandler = new SFMHandler(userAgent, actorId, rsaPrivateKey);
            _pointOfCare = pointOfCare;
        }


        /// <summary>
        /// Returns null when no token is set or the payload cannot be decoded. A claim that is
        /// missing leaves its field as an empty string instead of null.
        /// </summary>
        public ProviderTokenInfo GetInfoFromToken()
        {
          
            if (string.IsNullOrEmpty(_token))
                return null;

            var claims = TokenHelper.DecodeJwtPayloadAsJObject(_token);

            if (claims != null)
            {
                string pinPid = "";
                string name = "";
                string hpr = "";
                if (claims.ContainsKey("helseid://claims/identity/pid"))
                {
                    pinPid = Convert.ToString(claims["helseid://claims/identity/pid"]);
                }

                if (claims.ContainsKey("name"))
                {
                    name = Convert.ToString(claims["name"]);
                }

                if (claims.ContainsKey("helseid://claims/hpr/hpr_number"))
                {
                    hpr = Convert.ToString(claims["helseid://claims/hpr/hpr_number"]);
                }

                return new ProviderTokenInfo { Name = name, PID = pinPid, HPR = hpr };
            }

            return null;
        }

       
        /// <summary>
        /// Sends the raw pid as the POST body to the clear-pin endpoint, using the current token
        /// and point of care.
        /// </summary>
        public Response ResetPin(string pid)
        {
            return _sfmHandler.HandleAPICallPost(_sfmUrl, "api/User/clearPin", pid, _token, _pointOfCare);
        }

        /// <summary>
        /// Must be called before any API method, because every path below is resolved against this
        /// static base URL.
        /// </summary>
        public void SetSfmUrl(string sfmUrl)
        {
            _sfmUrl = sfmUrl;
        }

        public void SetToken(string token)
        {
            _token = token;
        }

        public string GetLogFileNameViewer()
        {
            return LogFileNameViewer;
        }

        public string GetPatientTicket()
        {
            return _patientTicket;
        }

        public void SetPatientTicket(string patientTicket)
        {
            _patientTicket = patientTicket;
        }

        /// <summary>
        /// With patientTicket "a b" and count 10, the request path is
        /// "/List?patientTicket=a%20b&amp;_count=10".
        /// </summary>
        public Response GetLibList(string patientTicket, int count)
        {
            List<string> args = new List<string>()
            {
                "patientTicket=" + Uri.EscapeDataString(patientTicket),
                "_count=" + count
            };
            string argsUrl = string.Join("&", args);
            return _sfmHandler.HandleAPICallGet(_sfmUrl, "/List?" + argsUrl, _token, _pointOfCare);
        }

        public Response GetKjAllergyIntolerance(string patientTicket, int count)
        {
            List<string> args = new List<string>()
            {
                "patientTicket=" + Uri.EscapeDataString(patientTicket),
                "_count=" + count
            };
            string argsUrl = string.Join("&", args);
            return _sfmHandler.HandleAPICallGet(_sfmUrl, "/AllergyIntolerance?" + argsUrl, _token, _pointOfCare);
        }

        /// <summary>
        /// When onlyActive is true, "&amp;status=active" is appended after _count; otherwise no
        /// status filter is sent.
        /// </summary>
        public Response GetMedicationStatement(string patientTicket, int count, bool onlyActive)
        {
            List<string> args = new List<string>()
            {
                "patientTicket=" + Uri.EscapeDataString(patientTicket),
                "_count=" + count
            };
            if (onlyActive)
            {
                args.Add("status=" + Uri.EscapeDataString("active"));
            }
            string argsUrl = string.Join("&", args);
            return _sfmHandler.HandleAPICallGet(_sfmUrl, "/MedicationStatement?" + argsUrl, _token, _pointOfCare);
        }

        /// <summary>
        /// Without a patient ticket, the Task collection is requested with no query string at all.
        /// </summary>
        public Response GetTask()
        {
            return _sfmHandler.HandleAPICallGet(_sfmUrl, "/Task", _token, _pointOfCare);
        }

        /// <summary>
        /// Only the ticket is escaped and sent; no _count is added, unlike the list-style methods
        /// above.
        /// </summary>
        public Response GetTask(string patientTicket)
        {
            return _sfmHandler.HandleAPICallGet(_sfmUrl, "/Task?patientTicket=" + Uri.EscapeDataString(patientTicket), _token, _pointOfCare);
        }

        /// <summary>
        /// Create methods POST the ApiHelper payload to the collection path, and the matching
        /// update methods PUT it to the collection path plus the entity's Id.
        /// </summary>
        public Response CreatePatient(OpusPatient patient)
        {
            object payload = ApiHelper.PayloadPatient(patient);
            return _sfmHandler.HandleAPICallPost(_sfmUrl, "/Patient", payload, _token, _pointOfCare);
        }

        public Response UpdatePatient(OpusPatient patient)
        {
            object payload = ApiHelper.PayloadPatient(patient);
            return _sfmHandler.HandleAPICallPut(_sfmUrl, "/Patient/" + patient.Id, payload, _token, _pointOfCare);
        }

        public Response CreatePractitioner(OpusPractitioner practitioner)
        {
            object payload = ApiHelper.PayloadPractitioner(practitioner);
            return _sfmHandler.HandleAPICallPost(_sfmUrl, "/Practitioner", payload, _token, _pointOfCare);
        }

        public Response UpdatePractitioner(OpusPractitioner practitioner)
        {
            object payload = ApiHelper.PayloadPractitioner(practitioner);
            return _sfmHandler.HandleAPICallPut(_sfmUrl, "/Practitioner/" + practitioner.Id, payload, _token, _pointOfCare);
        }

        public Response GetPersons()
        {
            return _sfmHandler.HandleAPICallGet(_sfmUrl, "/Person", _token, _pointOfCare);
        }

        /// <summary>
        /// An assistant is created as a Practitioner rather than a Person, using the same person
        /// payload.
        /// </summary>
        public Response CreatePerson(OpusPerson person)
        {
            object payload = ApiHelper.PayloadPerson(person);
            if (person.Assistant)
            {
                return _sfmHandler.HandleAPICallPost(_sfmUrl, "/Practitioner", payload, _token, _pointOfCare);
            }

            return _sfmHandler.HandleAPICallPost(_sfmUrl, "/Person", payload, _token, _pointOfCare);
        }

        /// <summary>
        /// Routes by Assistant in the same way as CreatePerson, so an assistant's Id is used under
        /// /Practitioner.
        /// </summary>
        public Response UpdatePerson(OpusPerson person)
        {
            object payload = ApiHelper.PayloadPerson(person);
            if (person.Assistant)
            {
                return _sfmHandler.HandleAPICallPut(_sfmUrl, "/Practitioner/" + person.Id, payload, _token, _pointOfCare);
            }

            return _sfmHandler.HandleAPICallPut(_sfmUrl, "/Person/" + person.Id, payload, _token, _pointOfCare);
        }

        /// <summary>
        /// Unlike UpdatePerson, this ignores Assistant and always PUTs to /Person/{Id}.
        /// </summary>
        public Response UpdateFirstAdminPerson(OpusPerson person)
        {
            object payload = ApiHelper.PayloadPerson(person);
            return _sfmHandler.HandleAPICallPut(_sfmUrl, "/Person/" + person.Id, payload, _token, _pointOfCare);
        }

        /// <summary>
        /// Follows the same POST-to-collection and PUT-by-Id pattern as the patient and
        /// practitioner methods.
        /// </summary>
        public Response CreateOrganization(OpusOrganization organization)
        {
            object payload = ApiHelper.PayloadOrganization(organization);
            return _sfmHandler.HandleAPICallPost(_sfmUrl, "/Organization", payload, _token, _pointOfCare);
        }

        public Response UpdateOrganization(OpusOrganization organization)
        {
            object payload = ApiHelper.PayloadOrganization(organization);
            return _sfmHandler.HandleAPICallPut(_sfmUrl, "/Organization/" + organization.Id, payload, _token, _pointOfCare);
        }
    }
}
