// The Rivr merchant settings of a business (RegExternalService row) and the service addresses. The addresses and the
// client secret come from the appSettings (Rivr.ApiURL, Rivr.AuthorizationURL, Rivr.ClientSecret; with TestMode the
// keys that start with Rivr.Test.), so a run points them at a host of its own.
using System;
using System.Configuration;

namespace OPUS.BusinessLogic.Entities
{
    public class RivrWebserviceSettings
    {
        public Guid? MerchantID { get; set; }
        public bool TestMode { get; set; }
        public string MerchantSecret { get; set; }

        public string ClientSecret
        {
            get { return Setting("ClientSecret"); }
        }

        public string ApiURL
        {
            get { return Setting("ApiURL"); }
        }

        public string AuthorizationURL
        {
            get { return Setting("AuthorizationURL"); }
        }

        private string Setting(string name)
        {
            return ConfigurationManager.AppSettings[(TestMode ? "Rivr.Test." : "Rivr.") + name] ?? "";
        }
    }
}
