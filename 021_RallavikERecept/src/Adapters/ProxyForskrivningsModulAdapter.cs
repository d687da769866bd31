/*
 * Adapts the application's calls to the prescribing module: each method maps patient rows,
 * credentials and organisation data into request entities, serializes the request to XML, passes
 * that string to the matching IForskrivningsModul method, then deserializes the XML reply and maps
 * it to a response type. The one shared state is the organisation HerId stored by StartPasient or
 * StartInbox, which Lukk reuses, so a session should be started before it is closed.
 */
using OPUS.BusinessLogic.Entities.Eprescription;
using OPUS.BusinessLogic.Interfaces;
using Rallavik.ERecept.EreceptEntities;
using Rallavik.ERecept.Interfaces;
using Rallavik.ERecept.Mappers;
using Rallavik.ERecept.Proxies;
using System;
using System.Data;

namespace Rallavik.ERecept.Adapters
{
    public class ProxyForskrivningsModulAdapter : IEprescriptionProxyAdapter
    {
        /// <summary>
        /// Every XML exchange goes through this module; the constructors are the only places it is
        /// assigned.
        /// </summary>
        private IForskrivningsModul _modul;
        /// <summary>
        /// Set only by StartPasient and StartInbox and read only by Lukk. Until one of the start
        /// calls runs it stays null, and Lukk passes that null on as the HerId.
        /// </summary>
        private string _fmStartHerId;

        /// <summary>
        /// Uses the default proxy module; the other constructor lets callers inject a different
        /// IForskrivningsModul.
        /// </summary>
        public ProxyForskrivningsModulAdapter()
            : this(new ProxyForskrivningsModul())
        { }

        public ProxyForskrivningsModulAdapter(IForskrivningsModul modul)
        {
            _modul = modul;
        }

        public Response StartPasient(DataRow pPatientRow, string pUser, string pPassword, string userNameResponsibleDoctor, FMOrganization fmOrganization)
        {
            // Remembered so that a later Lukk logs in against the same organisation that opened
            // the session.
            _fmStartHerId = fmOrganization.HerId;
            var patient = EreceptEntitiesMapper.MapToPasient(pPatientRow);
            var loginInfo = EreceptEntitiesMapper.MapToLoginInfo(pUser, pPassword, fmOrganization.HerId);
            var organization = EreceptEntitiesMapper.MapToOrganisasjon(fmOrganization);
            // Callback is always false here, and the organisation's HerId is used for both the
            // login and the Organisasjon element.
            var startPasient = new StartPasient { Pasient = patient, LoginInfo = loginInfo, AnsvarligLege = userNameResponsibleDoctor, Callback = false, Organisasjon = organization };

            return OpusEntitiesMapper.MapToResponse(StartPasientSvar.Deserialize(_modul.StartPasient(startPasient.Serialize())));
        }


        public ReadProductsInUseResponse LesVarerIBruk(DataRow pPatientRow, string pUser, string pPassword, string herId, bool excludeInDialogue = false)
        {
            var patient = EreceptEntitiesMapper.MapToPasient(pPatientRow);
            var loginInfo = EreceptEntitiesMapper.MapToLoginInfo(pUser, pPassword, herId);
            var varerIBruk = new LesVarerIBruk { Pasient = patient, LoginInfo = loginInfo };

            // excludeInDialogue is not sent in the request; it is only applied when mapping the
            // reply.
            return OpusEntitiesMapper.MapToReadProductsInUseResponse(LesVarerIBrukSvar.Deserialize(_modul.LesVarerIBruk(varerIBruk.Serialize())), excludeInDialogue);
        }


        public ReadNotificationResponse LesVarslinger(string pUser, string pPassword, string herId)
        {
            var loginInfo = EreceptEntitiesMapper.MapToLoginInfo(pUser, pPassword, herId);
            var varslig = new LesVarslinger { LoginInfo = loginInfo };

            return OpusEntitiesMapper.MapToReadNotificationResponse(LesVarslingerSvar.Deserialize(_modul.LesVarslinger(varslig.Serialize())));
        }


        public ReadCaveResponse LesCave(DataRow pPatientRow, string pUser, string pPassword, string herId)
        {
            var patient = EreceptEntitiesMapper.MapToPasient(pPatientRow);
            var loginInfo = EreceptEntitiesMapper.MapToLoginInfo(pUser, pPassword, herId);
            var cave = new LesCave { Pasient = patient, LoginInfo = loginInfo };

            return OpusEntitiesMapper.MapToReadCaveResponse(LesCaveSvar.Deserialize(_modul.LesCave(cave.Serialize())));
        }


        public ReadLastVibCaveUpdateResponse LesSisteVibCaveOppdatering(DataRow pPatientRow, string pUser, string pPassword, string herId)
        {
            Pasient patient = EreceptEntitiesMapper.MapToPasient(pPatientRow);
            LoginInfo loginInfo = EreceptEntitiesMapper.MapToLoginInfo(pUser, pPassword, herId);
            var cave = new LesSisteVibCaveOppdatering() { Pasient = patient, LoginInfo = loginInfo };

            return OpusEntitiesMapper.MapToReadLastVibCaveUpdateResponse(LesSisteVibCaveOppdateringSvar.Deserialize(_modul.LesSisteVibCaveOppdatering(cave.Serialize())));
        }

        public bool IsFMApiAvailable()
        {
            // A direct pass-through with no XML request or reply.
            return _modul.IsFMApiAvailable();
        }


        public Response Lukk(string pUser, string pPassword)
        {
            // Uses the HerId from the most recent StartPasient or StartInbox, not one supplied by
            // the caller.
            var loginInfo = EreceptEntitiesMapper.MapToLoginInfo(pUser, pPassword, _fmStartHerId);
            var lukk = new Lukk { LoginInfo = loginInfo };

            return OpusEntitiesMapper.MapToResponse(LukkSvar.Deserialize(_modul.Lukk(lukk.Serialize())));
        }


        public Response SkrivBrukerInfoWithEmptyLogin(string pUserName, string pPassword, string herId)
        {
            // The login carries empty credentials and only the HerId. The supplied user name and
            // password are sent as the super-user entry in BrukerInfo instead.
            var loginInfo = EreceptEntitiesMapper.MapToLoginInfo(String.Empty, String.Empty, herId);
            var superBrukerInfo = EreceptEntitiesMapper.MapToSuperBrukerInfo(pUserName, pPassword);
            var brukerInfo = new SkrivBrukerInfo();
            
            brukerInfo.LoginInfo = loginInfo;
            brukerInfo.BrukerInfo.Add(superBrukerInfo);

            return OpusEntitiesMapper.MapToResponse(SkrivBrukerInfoSvar.Deserialize(_modul.SkrivBrukerInfo(brukerInfo.Serialize())));
        }


        public Response SkrivBrukerInfoWithSuperUser(ExternalServiceUser user, string userName, string password, string userFullName, string herId)
        {
            // The service user's credentials authenticate the request, while the new user is
            // registered with the Assistant role under the given name and full name.
            var loginInfo = EreceptEntitiesMapper.MapToLoginInfo(user.UserName, user.Password, herId);
            var brukerInfo = EreceptEntitiesMapper.MapToBrukerInfo(userName, password, KITHEnums.UserInfoRole.Assistant, userFullName);
            var brukerInfoSkriv = new SkrivBrukerInfo();

            brukerInfoSkriv.LoginInfo = loginInfo;
            brukerInfoSkriv.BrukerInfo.Add(brukerInfo);

            return OpusEntitiesMapper.MapToResponse(SkrivBrukerInfoSvar.Deserialize(_modul.SkrivBrukerInfo(brukerInfoSkriv.Serialize())));
        }


        public Response SkrivBrukerInfoWithSuperUser(ExternalServiceUser user, string userName, string password, DataRow employeeRow, string herId)
        {
            LoginInfo loginInfo = new LoginInfo();
            // The service user's credentials are used if either one is non-empty. For example, an
            // empty UserName with Password "x" still sends both values, but null for both becomes
            // empty strings. The LoginInfo created above is replaced in both branches.
            if (!string.IsNullOrEmpty(user.UserName) || !string.IsNullOrEmpty(user.Password))
            {
                loginInfo = EreceptEntitiesMapper.MapToLoginInfo(user.UserName, user.Password, herId);
            }
            else
            {
                loginInfo = EreceptEntitiesMapper.MapToLoginInfo(String.Empty, String.Empty, herId);
            }
            // The user entry is built from the employee row together with the supplied user name
            // and password.
            var brukerInfo = EreceptEntitiesMapper.MapToUser(employeeRow, userName, password);
            var brukerInfoSkriv = new SkrivBrukerInfo();

            brukerInfoSkriv.LoginInfo = loginInfo;
            brukerInfoSkriv.BrukerInfo.Add(brukerInfo);

            return OpusEntitiesMapper.MapToResponse(SkrivBrukerInfoSvar.Deserialize(_modul.SkrivBrukerInfo(brukerInfoSkriv.Serialize())));
        }

        public Response StartInbox(string pUser, string pPassword, FMOrganization fmOrganization)
        {
            // Like StartPasient, this records the HerId that Lukk will use later.
            _fmStartHerId = fmOrganization.HerId;
            var loginInfo = EreceptEntitiesMapper.MapToLoginInfo(pUser, pPassword, fmOrganization.HerId);
            var organization = EreceptEntitiesMapper.MapToOrganisasjon(fmOrganization);
            // No particular notification is selected, because VarslingId is empty and Callback is
            // false.
            var startInbox = new StartInbox { LoginInfo = loginInfo, VarslingId = String.Empty, Callback = false, Organisasjon = organization };

            return OpusEntitiesMapper.MapToResponse(StartInboxSvar.Deserialize(_modul.StartInbox(startInbox.Serialize())));
        }


        public Response SlaSammenPasienter(DataRow pPrimaryPatientRow, DataRow pSecondaryPatientRow, string responsibleDoctorHprId, string pUser, string pPassword, string herId)
        {
            var loginInfo = EreceptEntitiesMapper.MapToLoginInfo(pUser, pPassword, herId);
            // Each patient row is wrapped in its own MergePasient. The first row becomes Primaer
            // and the second Sekundaer, so swapping the arguments reverses the direction of the
            // merge.
            var primaryPatient = new MergePasient { Pasient = EreceptEntitiesMapper.MapToPasient(pPrimaryPatientRow) };
            var secondaryPatient = new MergePasient { Pasient = EreceptEntitiesMapper.MapToPasient(pSecondaryPatientRow) };

            var slaSammenPasienter = new SlaSammenPasienter
            {
                LoginInfo = loginInfo,
                Primaer = primaryPatient,
                Sekundaer = secondaryPatient,
                AnsvarligLegeHprId = responsibleDoctorHprId
            };

            return OpusEntitiesMapper.MapToResponse(SlaSammenPasienterSvar.Deserialize(_modul.SlaSammenPasienter(slaSammenPasienter.Serialize())));
        }
    }
}
