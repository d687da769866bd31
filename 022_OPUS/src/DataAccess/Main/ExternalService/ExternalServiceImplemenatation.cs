using System;
using System.Collections.Generic;
using System.Collections;
using System.Windows.Forms;
using System.Drawing;
using System.Data;
using OPUS.DataAccess.Main.LANVIVIO;


namespace OPUS.DataAccess.Main.ExternalService
{
    /// <summary>
    /// This class can be used to create an external service.
    /// From this class you can get other external services
    /// with the help of the otehr classes.
    /// </summary>
    public class ExternalServiceImplemenatation
    {
        public enum ExternalServiceTypeID
        {
            LANVIVIO,
            OPEC,
            QuavoRo,
            IntelliCount,
            eRecept,
            NavetPP,
            NavetNS,
            CrediCare,
            Child2011,
            eRecept_Norway,
            sjukra_Iceland,
            ColosseumDeviationExport,
            eArchive_Finland,
            SSB,
            PRIVILIX,
            SveaFinans,
            Optin,
            Payzmart,
            PayEx,
            BellarenEconomyWebService,
            KRR,
            PersonContact,
            Klarna,
            PersonService,
            eReceptApoEx,
            Sectra,
            NationalRegistryIceland,
            Rivr,
            eRecept_SFM,
            Hpr,
            // new: 032's frmFMNotifications reads the administration inbox of the e-prescription module (FM) under
            // this service; no member here stands for it.
            ScriptCentral,
            // 007's frmJrLinje: the deflection report of the journal entry (new), and the patient transaction journal
            // it sends the deflection to, cast to the LANVIVIO service: that service under another name.
            SolvonoReportDeflection,
            PatientTransaksjonsJournal = LANVIVIO,
            // 032's LANVIVIO frmReportPatients: the LANVIVIO service under another version's name.
            LANVIVIO4 = LANVIVIO,
            // 007's Journal: the e-prescription service under another name.
            EPrecription = eRecept,
            // 032's frmExternalService/ctrlWebServiceTab name services of another version. The same service under
            // another name: E-resept Forskrivningsmodul is ServiceID 9 (070's seed), the window's "ServiceID = 28"
            // order-id row and the SFM-ID service are E-resept SFM (28, ExternalServiceModifier), the PACS host/port
            // service is Sectra Pacs (25), the production PayEx is PayEx (18).
            EreseptForskrivningsModul = eRecept_Norway,
            Tadek = eRecept_SFM,
            ExternalServiceAeoWebService = eRecept_SFM,
            ExternalServicePacsWebService = Sectra,
            PayExProduction = PayEx,
            // The others: no SQL or seed row gives their ServiceID; new, the next free values.
            OPUSWeb = 32,
            EhelseSSL = 33,
            EhelseTLS = 34,
            Dentalweb = 35,
            DentalwebV2 = 36,
            OPUSMedHealth = 37,
            ForskrivningsModul = 38,
            OpusFake_Tillitsrammeverket = 39,
            Dentalweb_Norge_Avtaleregister = 40,
            Dentalweb_Norge_HelfoERV = 41,
            HelseID = 42,
            ExternalServiceHelseIDWebService = HelseID,
            LaboratoryIntegration = 43,
            TadekOrder = 44,
            Dentalweb_Danmark = 45,
            Dentalweb_Norge_Oversiktskort = 46,
            EdifactFraSkatteetatenV3 = 47,
            Dentalweb_Norge_EformidlingBasisForderingV3 = 48,
            Dentalweb_Norge_EformidlingBasisForderingOppgjorsmeldingV3 = 49,
            PayExLisa = 50,
            PayExJonas = 51,
            PayExMock = 52,
            OPUS_Online_Boking = 53,
            OPUS_Laboratorie = 54,
            Azures_VALPro = 55,
            WebServiceTeleDent = 56,
            WebServiceForins = 57,
            WebServiceExternalIdAuthorization = 58,
            ExternalServiceMaskinportenWebService = 59,
            WebServiceCertificateLogin = 60,
            // 007's turnover transfer (frmOmsetn.Transfer) names the SIE transaction file's format so: the Bellaren web
            // service under another name; the ProgRegn11 (CM Connect) and plain XML (BAS) files go to no service: new, the next
            // free values.
            Bellaren_20 = BellarenEconomyWebService,
            CM_Connect_ECO = 61,
            XML_BAS = 62
        }

        public enum ButtonName
        {
            ButtonDeflectionReport,
            ButtonRiskReport,
            ButtonPatientReport,
            ButtonQuavoRo,
            // 007's frmJrLinje names the deflection report button's text so; new (GetButtonText keys on the name).
            ReportDeflectionButtonText
        }

        private ExternalServiceTypeID type;
        private ExternalServiceImplemenatation(ExternalServiceTypeID type)
        {
            this.type = type;
        }

        private static Dictionary<ExternalServiceTypeID, ExternalService> types = new Dictionary<ExternalServiceTypeID, ExternalService>();
        /// <summary>
        /// Looks up the cache first; when the type has no cached entry, a factory is chosen by
        /// type. LANVIVIO and QuavoRo share one factory, which picks the concrete class from the type
        /// it is given.
        /// </summary>
        public static ExternalService Instance(ExternalServiceTypeID type, string url)
        {
            ExternalService service;
            ExternalServiceFactory factory = null;
            // Nothing in this method adds to the dictionary, so every call goes through a factory
            // and builds a new service for the given URL.
            if (types.TryGetValue(type, out service) == false)
            {
                switch (type)
                {
                    case ExternalServiceTypeID.LANVIVIO:
                    case ExternalServiceTypeID.QuavoRo:
                        factory = new LANVIVIOExternalServiceFactory();
                        break;
                    case ExternalServiceTypeID.OPEC:
                        factory = new OpecExternalServiceFactory();
                        break;
                    case ExternalServiceTypeID.IntelliCount:
                        factory = new IntelliCountExternalServiceFactory();
                        break;
                    // Types with no case here leave the factory null, so the call below throws
                    // NullReferenceException for them.
                    default:
                        break;
                }
            }
            // The URL is passed on unchanged; the LANVIVIO and QuavoRo classes throw only on a null
            // URL, so an empty string is accepted here.
            return factory.GetExternalService(type, url);
        }

        /// <summary>
        /// This method takes an URL object and creates a new browser form with the
        /// object properties (i.e., caption, width, height, URL etc.)
        /// </summary>
        /// <param name="url">A URL object provided by the LANVIVIO.</param>
        public static DialogResult CreateBrowserWindow(URL url)
        {
            // new Uri throws UriFormatException when URL1 is not an absolute URI, before any
            // window is shown.
            frmWWWinfo frmWWWinfo = new frmWWWinfo(new Uri(url.URL1));

            frmWWWinfo.Text = url.Caption;
            frmWWWinfo.Size = new Size(url.Width, url.Height);
            frmWWWinfo.StartPosition = FormStartPosition.CenterScreen;
            // ShowDialog blocks until the user closes the window.
            DialogResult r =frmWWWinfo.ShowDialog();

            // A page that finished loading counts as OK whatever button closed the dialog;
            // otherwise the dialog's own result is returned.
            if (frmWWWinfo.IsLoaded())
            {
                return DialogResult.OK;
            }
            return r;
        }

        /// <summary>
        /// This method takes an URL and creates a new browser form with the
        /// given caption, width and height.
        /// </summary>
        /// <param name="url">The URL to show.</param>
        public static DialogResult CreateBrowserWindow(string url, string caption, int width, int height)
        {
            // Same as the URL-object overload, but the settings come from the arguments and the
            // form scrolls when the page is larger than the window.
            frmWWWinfo frmWWWinfo = new frmWWWinfo(new Uri(url));
            frmWWWinfo.Text = caption;
            frmWWWinfo.Size = new Size(width, height);
            frmWWWinfo.StartPosition = FormStartPosition.CenterScreen;
            frmWWWinfo.AutoScroll = true;
            DialogResult r = frmWWWinfo.ShowDialog();

            if (frmWWWinfo.IsLoaded())
            {
                return DialogResult.OK;
            }
            return r;
        }

        private static void ExternalServiceImplemenatation_Click(object sender, HtmlElementEventArgs e)
        {
            MessageBox.Show("Saving");
        }

        /// <summary>
        /// This method sets the properties in the arguments to the details loaded from
        /// the database. These detail are used for connectiong to the external service.
        /// </summary>
        /// <param name="serviceId">The services enumerated ID available for 
        ///                         ExternalServiceImplemenatation.ExternalServiceTypeID.</param>
        /// <param name="validFor">The External Service Validaty available in OPUS.Main.ExternalServiceValidFor.</param>
        /// <param name="actorId">The actor that is using the service.</param>
        public static void GetDetailsForExternalService(
            ExternalServiceTypeID serviceId,
            OPUS.Main.ExternalServiceValidFor validFor,
            int actorId,
            ref string userName,
            ref string password,
            ref bool active,
            ref string url,
            ref Hashtable buttonTexts, ref DataSet _dsExternalServices, ref bool testMode)
        {
            // Throws if the DataSet has no "ExternalService" table. Only the first row whose
            // ServiceID equals the enum's integer value is used; when no row matches, every ref
            // argument keeps the value it came in with.
            foreach (DataRow row in _dsExternalServices.Tables["ExternalService"].Rows)
            {
                // int.Parse throws on a null or non-numeric ServiceID, so one bad row stops the
                // search for every service.
                int id = int.Parse(row["ServiceID"].ToString());
                if (id.Equals((int)serviceId))
                {
                    userName = row["Username"].ToString();
                    password = row["Password"].ToString();
                    // bool.Parse accepts only "True" or "False" in any case; a DBNull becomes an
                    // empty string and throws FormatException.
                    active = bool.Parse(row["Active"].ToString());
                    url = row["URL"].ToString();
                    testMode = bool.Parse(row["TestMode"].ToString());

                    if (row["ButtonCaptions"] != System.DBNull.Value && row["ButtonCaptions"].ToString().Trim().Length > 0)
                    {
                        // ButtonCaptions has the form "Key:Text#Key:Text", for example
                        // "ButtonRiskReport:Risk#ButtonPatientReport:Patient" gives two entries.
                        // An entry with no ':' throws IndexOutOfRangeException, and text after a
                        // second ':' is dropped.
                        string[] splittedButtons = row["ButtonCaptions"].ToString().Split('#');
                        for (int i = 0; i < splittedButtons.Length; i++)
                        {
                            string but = splittedButtons[i];
                            // Hashtable.Add throws ArgumentException on a repeated key, including
                            // a key already in the table passed in, so the same table cannot be
                            // filled twice for one service.
                            buttonTexts.Add(but.Split(':')[0], but.Split(':')[1]);
                        }
                    }

                    break;
                }
            }
        }

        /// <summary>
        /// Same as the full overload, with a proxy address the caller never sees.
        /// </summary>
        public static void GetDetailsForExternalService(
           ExternalServiceTypeID serviceId,
           OPUS.Main.ExternalServiceValidFor validFor,
           int actorId,
           ref string userName,
           ref string password,
           ref bool active,
           ref string url,
           ref Hashtable buttonTexts, ref DataSet _dsExternalServices, ref bool testMode, ref int externalSourceId)
        {              
            string proxyAddress = "";
            GetDetailsForExternalService(serviceId, validFor, actorId,
            ref userName,
            ref password,
            ref active,
            ref url,
            ref buttonTexts, ref _dsExternalServices, ref testMode, ref externalSourceId, ref proxyAddress);

        }

        /// <summary>
        /// This method sets the properties in the arguments to the details loaded from
        /// the database. These detail are used for connectiong to the external service.
        /// </summary>
        /// <param name="serviceId">The services enumerated ID available for 
        ///                         ExternalServiceImplemenatation.ExternalServiceTypeID.</param>
        /// <param name="validFor">The External Service Validaty available in OPUS.Main.ExternalServiceValidFor.</param>
        /// <param name="actorId">The actor that is using the service.</param>
        public static void GetDetailsForExternalService(
             ExternalServiceTypeID serviceId,
             OPUS.Main.ExternalServiceValidFor validFor,
             int actorId,
             ref string userName,
             ref string password,
             ref bool active,
             ref string url,
             ref Hashtable buttonTexts, ref DataSet _dsExternalServices, ref bool testMode, ref int externalSourceId, ref string proxyAddress)
        {
            // Reads the same fields as the short overload, plus the external source id and the
            // proxy address.
            foreach (DataRow row in _dsExternalServices.Tables["ExternalService"].Rows)
            {
                int id = int.Parse(row["ServiceID"].ToString());
                if (id.Equals((int)serviceId))
                {
                    userName = row["Username"].ToString();
                    password = row["Password"].ToString();
                    active = bool.Parse(row["Active"].ToString());
                    url = row["URL"].ToString();
                    testMode = bool.Parse(row["TestMode"].ToString());

                    if (row["ButtonCaptions"] != System.DBNull.Value && row["ButtonCaptions"].ToString().Trim().Length > 0)
                    {
                        string[] splittedButtons = row["ButtonCaptions"].ToString().Split('#');
                        for (int i = 0; i < splittedButtons.Length; i++)
                        {
                            string but = splittedButtons[i];
                            buttonTexts.Add(but.Split(':')[0], but.Split(':')[1]);
                        }
                    }

                    int extSourceId = 0;
                    // A missing or non-numeric ExternalSourceId leaves the caller's value
                    // unchanged instead of throwing.
                    if (int.TryParse(row["ExternalSourceId"].ToString(), out extSourceId))
                    {
                        externalSourceId = extSourceId;
                    }

                    // The proxy address is only overwritten when the column is not DBNull, so the
                    // caller's default survives a null.
                    if (row["ProxyAddress"] != System.DBNull.Value)
                    {
                        proxyAddress = row["ProxyAddress"].ToString();
                    }

                    break;
                }
            }
        }
        /// <summary>
        /// Adds the certificate, its password key and the external order id. Each is set only when
        /// its column is not DBNull, so callers should pass suitable defaults.
        /// </summary>
        public static void GetDetailsForExternalService(
            ExternalServiceTypeID serviceId,
            OPUS.Main.ExternalServiceValidFor validFor,
            int actorId,
            ref string userName,
            ref string password,
            ref bool active,
            ref string url,
            ref Hashtable buttonTexts, ref DataSet _dsExternalServices, ref bool testMode, ref int externalSourceId, ref string proxyAddress,
                        ref object certificateAsBytes, ref object certificatePasswordKey, ref string orderId)
        {
            foreach (DataRow row in _dsExternalServices.Tables["ExternalService"].Rows)
            {
                int id = int.Parse(row["ServiceID"].ToString());
                if (id.Equals((int)serviceId))
                {
                    userName = row["Username"].ToString();
                    password = row["Password"].ToString();
                    active = bool.Parse(row["Active"].ToString());
                    url = row["URL"].ToString();
                    testMode = bool.Parse(row["TestMode"].ToString());

                    if (row["ButtonCaptions"] != System.DBNull.Value && row["ButtonCaptions"].ToString().Trim().Length > 0)
                    {
                        string[] splittedButtons = row["ButtonCaptions"].ToString().Split('#');
                        for (int i = 0; i < splittedButtons.Length; i++)
                        {
                            string but = splittedButtons[i];
                            buttonTexts.Add(but.Split(':')[0], but.Split(':')[1]);
                        }
                    }

                    int extSourceId = 0;
                    if (int.TryParse(row["ExternalSourceId"].ToString(), out extSourceId))
                    {
                        externalSourceId = extSourceId;
                    }

                    if (row["ProxyAddress"] != System.DBNull.Value)
                    {
                        proxyAddress = row["ProxyAddress"].ToString();
                    }

                    if (row["Certificate"] != System.DBNull.Value)
                    {
                        // The raw column value is passed on as object; the caller casts it.
                        certificateAsBytes = row["Certificate"];
                    }

                    if (row["PasswordKey"] != System.DBNull.Value)
                    {
                        certificatePasswordKey = row["PasswordKey"];
                    }

                    if (row["ExternalOrderId"] != System.DBNull.Value)
                    {
                        orderId = row["ExternalOrderId"].ToString();
                    }
                        
                    break;
                }
            }
        }

        /// <summary>
        /// Login the the LANVIVIO external service with the attributes found in the database,
        /// alont with the parameters to the method.
        /// <remarks>See ExternalServiceImplemenatation.GetDetailsForExternalService(...) </remarks>
        /// </summary>
        /// <param name="LANVIVIOExtService">Instance of the LANVIVIOExternalService.</param>
        /// <param name="userName">This value can be gotten from GetDetailsForExternalService(...).</param>
        /// <param name="password">This value can be gotten from GetDetailsForExternalService(...).</param>
        /// <param name="name">The username the LANVIVIO service will use to log on to the doctor's LANVIVIO account.</param>
        /// <param name="company">The company the LANVIVIO service will use to log on to the doctor's LANVIVIO account.</param>
        /// <param name="costcenter">The costcenter the LANVIVIO service will use to log on to the doctor's LANVIVIO account.</param>
        /// <param name="testMode">To set the LANVIVIO service in testmode.</param>
        /// <returns>The created session's id.</returns>
        public static string LoginToLANVIVIOService(
            LANVIVIOExternalService LANVIVIOExtService,
            string userName,
            string password,
            string name,
            string company,
            string costcenter,
            ref bool testMode)
        {
            // The stored credentials go in as the application key and password; name, company and
            // costcenter pick the doctor's account.
            return LANVIVIOExtService.Login(userName, password, name, company, costcenter, testMode);
        }

        /// <summary>
        /// Returns the configured caption for a button, or an empty string when the table has no
        /// entry for it. Keys are the enum member names, as written in ButtonCaptions.
        /// </summary>
        public static string GetButtonText(ButtonName buttonName, Hashtable myHashTable)
        {
            if (myHashTable[buttonName.ToString()] != null)
            {
                switch (buttonName)
                {
                    case ButtonName.ButtonDeflectionReport:
                        return myHashTable[buttonName.ToString()].ToString();
                    case ButtonName.ButtonPatientReport:
                        return myHashTable[buttonName.ToString()].ToString();
                    case ButtonName.ButtonRiskReport:
                        return myHashTable[buttonName.ToString()].ToString();
                    case ButtonName.ButtonQuavoRo:
                        return myHashTable[buttonName.ToString()].ToString();
                    default:
                        return "";


                }
            }

            return "";
        }

    }
    /// <summary>
    /// Exception that is thrown if the login details could not be retrieved from the database.
    /// </summary>
    class LoginDetailsFailedException : Exception
    {
        public LoginDetailsFailedException()
            : base("Failed to retrieve Login details from Database")
        {
        }
    }

}
