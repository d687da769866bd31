/*
 * Wraps the IntelliCount web client for logging in, logging out, sending an SIE XML document under
 * a session and setting a proxy. The client is held in a static field, so every instance shares it
 * and its cookie container. That shared container carries cookies between Login, SendSieXml and
 * Logout.
 */
using System;
using System.Net;
using System.Xml;

namespace OPUS.DataAccess.Main.ExternalService
{
    public class IntelliCountExternalService : ExternalService
    {
        /// <summary>
        /// Whichever constructor runs first creates this client, and later instances reuse it, so a
        /// URL given to a later constructor is never applied.
        /// </summary>
        private static IntelliCountWS _intelliCountWS;
        private string _name = "IntelliCount";

        [Obsolete("Use IntelliCountExternalService(string url) instead.")]
        public IntelliCountExternalService()
        {
            if (_intelliCountWS == null)
            {
                _intelliCountWS = new IntelliCountWS();
                _intelliCountWS.CookieContainer = new CookieContainer();

            }
        }

        public IntelliCountExternalService(string url)
        {
            if (_intelliCountWS == null)
            {
                _intelliCountWS = new IntelliCountWS(url);
                _intelliCountWS.CookieContainer = new CookieContainer();

            }
        }

        public string Login(string userName, string password)
        {
            return _intelliCountWS.Login(userName, password);
        }

        public void Logout()
        {
            _intelliCountWS.Logout();
        }

        public override string Name
        {
            get { return _name; }
        }



        public bool SendSieXml(XmlDocument document, string sessionId, int externalId)
        {
            return _intelliCountWS.SendSieXml(document, sessionId, externalId);
        }



        public string ProxyAddress
        {
            set
            {
                if (value != null && value.Trim() != "")
                {
                    // A null or blank value leaves any earlier proxy in place, and false means
                    // local addresses still go through the proxy.
                    IWebProxy proxyObj = new WebProxy(value, false);
                    _intelliCountWS.Proxy = proxyObj;
                }
            }
        }
    }
}
