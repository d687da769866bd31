/*
 * Turns an accounting file in SIE-style XML into the typed objects of the IdbService web service
 * and sends them, or posts a raw XML string to that service's URL. The string overloads of
 * SendOpecXml parse the text and hand the document to the XmlDocument overload. That overload
 * reads the request id, file header, company, accounts, financial year and balances, adds the
 * caller's clinic and user, and calls idbService.OpusXML. The IdbService built in the constructor
 * holds the URL that both sending paths use.
 */
using System;
using System.Text;
using System.Xml;
using System.IO;
using System.Net;
using System.Globalization;

namespace OPUS.DataAccess.Main.ExternalService
{
    public class OpecExternalService:ExternalService
    {
        public const string SEPARATOR = "/";

        /// <summary>
        /// These are element and attribute names read from the incoming XML, and the lookups match
        /// case exactly. SIE, FileInfo, Company, Account, FinancialYear and Balance are element
        /// names, and SIEType, softwareProduct and the other camel-case names are their attributes.
        /// </summary>
        public const string SIE = "SIE";
        public const string SIETYPE = "SIEType";
        public const string FILE_INFO = "FileInfo";
        public const string SOFTWARE_PRODUCT = "softwareProduct";
        public const string SOFTWARE_VERSION = "softwareVersion";
        public const string CREATED_DATE = "createdDate";
        public const string CREATED_TIME = "createdTime";
        public const string COMPANY = "Company";
        public const string PERSON = "Person";
        public const string CLINIC = "Clinic";

        public const string ID = "id";
        public const string NAME = "name";
        public const string ACCOUNT = "Account";
        public const string FINANCIAL_YEARS = "FinancialYears";
        public const string FINANCIAL_YEAR = "FinancialYear";
        public const string START = "start";
        public const string END = "end";
        public const string IS_CLOSED = "isClosed";
        public const string BALANCE = "Balance";
        public const string TRANSACTION_DATE = "TransactionDate";

        /// <summary>
        /// These are child element names read inside each Balance element.
        /// </summary>
        public const string ACCOUNT_ID = "AccountId";
        public const string AMOUNT = "Amount";
        public const string COMMENT = "Comment";


        /// <summary>
        /// Its Url is also the target of SendXml, but SendXml builds its own WebRequest, so the
        /// Timeout set here does not apply to that path.
        /// </summary>
        private IdbService idbService;
        private string name = "OpecExternalService";
        public OpecExternalService()
        {
            idbService = new IdbService();
        }

        /// <summary>
        /// The factory always passes 100000, the same value as this default.
        /// </summary>
        public OpecExternalService(string url, int timeout = 100000)
        {
            idbService = new IdbService(url);
            idbService.Timeout = timeout;
        }

        public bool SendXml(string xml)
        {

            // The XML goes as the raw body of a POST to the service URL, not through the typed
            // OpusXML call.
            WebRequest request = WebRequest.Create(idbService.Url);
            request.Method = "POST";
 
 
            byte[] byteArray = System.Text.Encoding.UTF8.GetBytes(xml);
 
            request.ContentType = "application/x-www-form-urlencoded";
 
            // The length is the UTF-8 byte count, not the character count: the text "å" is one
            // character but two bytes.
            request.ContentLength = byteArray.Length;

            Stream dataStream = request.GetRequestStream();
            dataStream.Write(byteArray, 0, byteArray.Length);
            dataStream.Close();

            WebResponse response = request.GetResponse();

            Stream stream = response.GetResponseStream();
            StreamReader sr = new StreamReader(stream);
            // The response body is read to the end and discarded before the reader, stream and
            // response are closed.
            sr.ReadToEnd();

 
            sr.Close();
            stream.Close();
            response.Close();
            return false;
        }
        [Obsolete("Deprecated")]
        public OpusResponse SendOpecXml(string xmlFileToSend)
        {
            XmlDocument xmlFile = new XmlDocument();
            xmlFile.LoadXml(xmlFileToSend);

            // The clinic id is sent as "-1", and the user name and SSN are sent as empty strings.
            return SendOpecXml(xmlFile, -1, "", "");
        }

        public OpusResponse SendOpecXml(string xmlFileToSend, int clinicId, string userName, string userSSN)
        {
            XmlDocument xmlFile = new XmlDocument();
            // LoadXml throws on malformed text before anything is sent.
            xmlFile.LoadXml(xmlFileToSend);
            return SendOpecXml(xmlFile, clinicId, userName, userSSN);
        }

        public OpusResponse SendOpecXml(XmlDocument xmlFile, int clinicId, string userName, string userSSN)
        {

            // The id comes from the Id attribute of the first RequestId element. If that element
            // or attribute is missing, the resulting exception is caught and a new GUID is used
            // instead, so the send still goes ahead.
            string requestId = "0";

            try
            {
                requestId = xmlFile.GetElementsByTagName("RequestId").Item(0).Attributes["Id"].Value;
            }
            catch (Exception)
            {
                Guid guid = Guid.NewGuid();
                requestId = guid.ToString();
            }

            OpusXMLSIE newOpusXMLSIE = new OpusXMLSIE();
            OpusXMLFileInfo newOpusXMLFileInfo = new OpusXMLFileInfo();
            OpusXMLCompany newOpusXMLCompany = new OpusXMLCompany();
            OpusXMLPerson newOpusXMLPerson = new OpusXMLPerson();
            OpusXMLClinic newOpusXMLClinic = new OpusXMLClinic();
            OpusXMLFinancialYears newOpusXMLFinancialYears = new OpusXMLFinancialYears();
            OpusXMLFinancialYearsFinancialYear newOpusXMLFinancialYearsFinancialYear = new OpusXMLFinancialYearsFinancialYear();
            OpusXMLFinancialYearsBalance[] newOpusXMLFinancialYearsBalance;

            // With several SIE elements, each one overwrites the previous value, so the last one's
            // SIEType is sent. A missing attribute makes GetNamedItem return null, and the call
            // throws.
            foreach (XmlNode node in xmlFile.GetElementsByTagName(SIE))
            {
                newOpusXMLSIE.SIEType = node.Attributes.GetNamedItem(SIETYPE).Value;
            }

            foreach (XmlNode node in xmlFile.GetElementsByTagName(FILE_INFO))
            {
                newOpusXMLFileInfo.softwareProduct = node.Attributes.GetNamedItem(SOFTWARE_PRODUCT).Value;
                newOpusXMLFileInfo.softwareVersion = node.Attributes.GetNamedItem(SOFTWARE_VERSION).Value;
                newOpusXMLFileInfo.createdDate = DateTime.Parse(node.Attributes.GetNamedItem(CREATED_DATE).Value);
                newOpusXMLFileInfo.createdTime = DateTime.Parse(node.Attributes.GetNamedItem(CREATED_TIME).Value);
            }

            foreach (XmlNode node in xmlFile.GetElementsByTagName(COMPANY))
            {
                int id = 0;
                // A non-numeric id leaves the company id at 0 instead of failing; for example,
                // id="12a" sends 0.
                Int32.TryParse(node.Attributes.GetNamedItem(ID).Value, out id);
                newOpusXMLCompany.id = id;
                newOpusXMLCompany.name = node.Attributes.GetNamedItem(NAME).Value;
            }

            // Person and Clinic come from the caller's arguments, not from the XML.
            newOpusXMLPerson.id = userSSN;
            newOpusXMLPerson.name = userName;

            newOpusXMLClinic.id = clinicId.ToString();

            XmlNodeList accounts = xmlFile.GetElementsByTagName(ACCOUNT);
            OpusXMLAccounts newOpusXMLAccounts = new OpusXMLAccounts();
            // The array is sized from the count of Account elements anywhere in the document, and
            // each one fills a slot in document order.
            newOpusXMLAccounts.Account = new OpusXMLAccountsAccount[accounts.Count];
            newOpusXMLAccounts.Test = "";
            int i = 0;
            foreach (XmlNode account in accounts)
            {
                XmlNodeList childNodes = account.ChildNodes;
                newOpusXMLAccounts.Account[i] = new OpusXMLAccountsAccount();

                // Only child elements named Id and Name are read. An Id that is not an integer
                // makes Int32.Parse throw, and an Account with neither child keeps its default
                // values.
                foreach (XmlNode ac in childNodes)
                {
                    if (ac.Name.Equals("Id"))
                    {
                        newOpusXMLAccounts.Account[i].Id = Int32.Parse(ac.InnerXml);
                    }
                    if (ac.Name.Equals("Name"))
                    {
                        newOpusXMLAccounts.Account[i].Name = ac.InnerXml;
                    }
                }
                i++;
            }

            // One FinancialYear object is reused, so with several FinancialYear elements only the
            // last one's start, end and isClosed are sent.
            foreach (XmlNode node in xmlFile.GetElementsByTagName(FINANCIAL_YEAR))
            {
                newOpusXMLFinancialYearsFinancialYear.start = DateTime.Parse(node.Attributes.GetNamedItem(START).Value);
                newOpusXMLFinancialYearsFinancialYear.end = DateTime.Parse(node.Attributes.GetNamedItem(END).Value);
                newOpusXMLFinancialYearsFinancialYear.isClosed = bool.Parse(node.Attributes.GetNamedItem(IS_CLOSED).Value);

                newOpusXMLFinancialYears.FinancialYear = newOpusXMLFinancialYearsFinancialYear;
            }

            // Balances are collected from the whole document, not per financial year, and all of
            // them are attached to the single FinancialYears object.
            XmlNodeList balances = xmlFile.GetElementsByTagName(BALANCE);
            newOpusXMLFinancialYearsBalance = new OpusXMLFinancialYearsBalance[balances.Count];
            int j = 0;
            foreach (XmlNode balance in balances)
            {
                XmlNodeList nodes = balance.ChildNodes;
                newOpusXMLFinancialYearsBalance[j] = new OpusXMLFinancialYearsBalance();

                foreach (XmlNode nodee in nodes)
                {
                    if (nodee.Name.Equals(ACCOUNT_ID))
                    {
                        newOpusXMLFinancialYearsBalance[j].AccountId = Int32.Parse(nodee.InnerXml);
                    }
                    else if (nodee.Name.Equals(AMOUNT))
                    {
                        // Commas are replaced with dots and the amount is parsed with the invariant
                        // culture, so either separator is read as the decimal point on any server.
                        newOpusXMLFinancialYearsBalance[j].Amount = decimal.Parse(nodee.InnerXml.Replace(",", "."), CultureInfo.InvariantCulture);
                    }
                    else if (nodee.Name.Equals(TRANSACTION_DATE))
                    {
                        newOpusXMLFinancialYearsBalance[j].TransactionDate = DateTime.Parse(nodee.InnerXml);
                    }
                    else if (nodee.Name.Equals(COMMENT))
                    {
                        newOpusXMLFinancialYearsBalance[j].Comment = (nodee.InnerXml).ToString();
                    }
                }
                j++;
            }

            newOpusXMLFinancialYears.Balance = newOpusXMLFinancialYearsBalance;


            // The request id goes with the objects built above, and the service's OpusResponse is
            // returned as it comes.
            return idbService.OpusXML(requestId, newOpusXMLSIE, newOpusXMLFileInfo, newOpusXMLCompany, newOpusXMLPerson, newOpusXMLClinic, newOpusXMLAccounts, newOpusXMLFinancialYears);
        }

        public override string Name
        {
            get { return name; }
        }
    }
}
