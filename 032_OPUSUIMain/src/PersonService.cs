// The population-register person service wrapper, used by frmPatientBase (new PersonService() and
// HasCompleteConfiguration, which shows the card's register check box); the search members PatientUIBase and
// PersonalServiceHelper call are in PersonService.Search.cs.
using System.Collections;
using System.Data;
using OPUS.BusinessLogic.Controllers;
using OPUS.DataAccess.Main.ExternalService;

namespace OPUS.UI.Main
{
    public partial class PersonService
    {
        /// <summary>
        /// True when the person service is stored as active with a URL (the external-service settings of the database).
        /// </summary>
        public bool HasCompleteConfiguration
        {
            get
            {
                string userName = string.Empty;
                string password = string.Empty;
                bool active = false;
                string url = string.Empty;
                Hashtable buttonTexts = null;
                DataSet dsExternalServices = OPUS.Global.OpusGlobal.Instance().MainWebService.GetExternalServices(OPUS.Main.ExternalServiceValidFor.Database, -1);
                bool testMode = false;
                new ExternalServicesController().GetDetailsForExternalService(
                    ExternalServiceImplemenatation.ExternalServiceTypeID.PersonService,
                    OPUS.Main.ExternalServiceValidFor.Database, -1,
                    ref userName, ref password, ref active, ref url, ref buttonTexts, ref dsExternalServices, ref testMode);
                return active && !string.IsNullOrEmpty(url);
            }
        }
    }
}
