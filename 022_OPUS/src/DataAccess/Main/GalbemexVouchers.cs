/*
 * Builds Galbemex voucher XML from vouchers and transactions collected in memory, and exchanges
 * XML envelopes with a remote service over HTTP. AddVoucher hands out sequential voucher IDs from
 * 0, and each transaction added afterwards carries one of those IDs. SaveVoucher groups the
 * transactions under their voucher and rebuilds CurrXml as a VUXML document, which Debug_Writefile
 * can dump to disk. SendData wraps a built XML string in a FlexonMessage envelope, posts it
 * base64-encoded with basic authentication and decodes the reply, while XmlGenerateResponse builds
 * the FlexonResponse envelopes used for errors.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Net;
using System.Text;
using OPUS.General;
using OPUS.Main;
using OPUS.BusinessLogic.Const;

namespace OPUS.DataAccess.Main
{
    public class GalbemexVouchers
    {
        //Den xml der sendes til Galbemex
        public Chilkat.Xml CurrXml;
        /// <summary>
        /// Serves both as the declared encoding of every XML built here and as the byte encoding of
        /// the basic-auth credentials in SendData.
        /// </summary>
        private const string XmlEncoding = "ISO-8859-1";
        //Enkelttransaktioner
        private struct Transaction_struct
        {
            /// <summary>
            /// Sequential number from _iTransaction; VoucherID ties the transaction to the
            /// Voucher_struct with the same ID.
            /// </summary>
            public int ID;
            public int VoucherID;
            public string Account;
            /// <summary>
            /// Dim2 to Dim10 become the dimension2 to dimension10 elements; there is no Dim1.
            /// </summary>
            public string Dim2;
            public string Dim3;
            public string Dim4;
            public string Dim5;
            public string Dim6;
            public string Dim7;
            public string Dim8;
            public string Dim9;
            public string Dim10;
            public string VoucherText;
            /// <summary>
            /// Kept as text from double.ToString, so its decimal mark follows the current culture
            /// until StringToAmount swaps a comma for a dot.
            /// </summary>
            public string BaseAmount;
            public string Currency;
            public string TaxCode;
            public string ExternalId;
        }
        /// <summary>
        /// Fields stay null when AddVoucher got a blank value, and SaveVoucher then omits the
        /// matching attribute or element.
        /// </summary>
        private struct Voucher_struct
        {
            public int ID;
            public string Company;
            public string Division;
            public string Year;
            public string VoucherType;
            public string Period;
            public string VoucherDate;
            public string Responsible;
            public string Accountant;
            public string ExternalId;
        }

        /// <summary>
        /// Vouchers and transactions in insertion order; SaveVoucher emits them in that order.
        /// </summary>
        private List<Voucher_struct> _vList;
        private List<Transaction_struct> _tList;
        /// <summary>
        /// Next ID to hand out; both start at 0 and rise by one per successful add, so an ID equals
        /// its list position.
        /// </summary>
        private int _iVouchers;
        private int _iTransaction;

        /// <summary>
        /// Outside release builds only, this replaces any earlier dump at the fixed temp path with
        /// CurrXml; call it after SaveVoucher, because CurrXml is created there.
        /// </summary>
        public void Debug_Writefile()
        {
            if (!BusinessLogic.Const.General.IsRelease)
            {
                if (!Directory.Exists(@"C:\Temp"))
                    Directory.CreateDirectory(@"C:\Temp");
                if (File.Exists(@"C:\Temp\Voucherstest.xml"))
                    File.Delete(@"C:\Temp\Voucherstest.xml");
                CurrXml.SaveXml(@"C:\Temp\Voucherstest.xml");
            }
        }

        /// <summary>
        /// Returns the decoded reply text on HTTP 200. Any other status, or any exception inside
        /// the try, yields an ERROR FlexonResponse XML string with ErrorSource internal instead of
        /// an exception. RID goes into the envelope's OpusRID element.
        /// </summary>
        public string SendData(string userName, string password, string url, string data, Guid opusMessageGuid, string opusVersion, string RID)
        {
            string result = "";

            // ServicePointManager settings are process-wide, so this sets TLS 1.2 for later
            // requests in the process as well.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

            CookieContainer cookieContainer = new System.Net.CookieContainer();
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
            request.CookieContainer = cookieContainer;
            request.PreAuthenticate = true;
            // The header is added by hand, so credentials go out with the first request instead of
            // waiting for a challenge; user name and password are turned into bytes with the XML
            // encoding before base64.
            string authInfo = System.Convert.ToBase64String(System.Text.Encoding.GetEncoding(XmlEncoding).GetBytes(userName + ":" + password));
            request.Headers.Add("Authorization", "Basic " + authInfo);
            request.KeepAlive = true;

            request.Method = "POST";
            // Ten minutes: 60000 ms times 10 = 600000 ms.
            request.Timeout = 60000 * 10;

            try
            {
                Chilkat.Xml xmldoc = new Chilkat.Xml();

                // Load xml message
                xmldoc.LoadXml(data);
                // The body is layered: the caller's XML is encrypted into the envelope's
                // xmlMessage element, the whole envelope is base64-encoded, and that text is sent
                // as UTF-8 bytes.
                xmldoc = XmlGenerateMessage(opusMessageGuid.ToString(), opusVersion, RID, xmldoc);
                string xmlRequest64 = GalbemexHelper.TextToBase64(xmldoc.GetXml());
                byte[] sendData = UTF8Encoding.UTF8.GetBytes(xmlRequest64);

                request.ContentType = "text/xml";
                request.ContentLength = sendData.Length;
                Stream reqstr = request.GetRequestStream();
                reqstr.Write(sendData, 0, sendData.Length);
                reqstr.Close();

                // HttpWebRequest throws a WebException for error statuses such as 4xx and 5xx, so
                // those land in the catch; the else branch sees only non-200 codes that do not
                // throw.
                HttpWebResponse response = (HttpWebResponse)request.GetResponse();
                if (response.StatusCode == HttpStatusCode.OK)
                {
                    // Decode response
                    reqstr = response.GetResponseStream();
                    StreamReader sr = new StreamReader(reqstr);
                    string xmlResponse = sr.ReadToEnd();
                    // The reply is read as XML whose root content is base64 text; that content is
                    // decoded and returned unchanged.
                    xmldoc.LoadXml(xmlResponse);
                    string xmlResult = GalbemexHelper.Base64ToText(xmldoc.Content);
                    sr.Close();

                    result = xmlResult;
                }
                else
                {
                    result = XmlGenerateResponse("Error", opusMessageGuid.ToString(), "", response.StatusCode.ToString() + " " + response.StatusDescription, ErrorSource.@internal).GetXml();
                }
                reqstr.Close();
                response.Close();
            }
            catch (Exception ex)
            {
                // The exception message goes into txtMessage, base64-encoded by
                // XmlGenerateResponse.
                result = XmlGenerateResponse("Error", opusMessageGuid.ToString(), "", ex.Message.ToString(), ErrorSource.@internal).GetXml();
            }

            return result;
        }

        /// <summary>
        /// Builds a FlexonMessage root with OpusMessageGuid, OpusVersion and OpusRID children plus
        /// an xmlMessage child holding the encrypted base64 text of the caller's document. The
        /// result is reparsed from its own text, so the caller gets a fresh document object.
        /// </summary>
        private Chilkat.Xml XmlGenerateMessage(string opusMessageGuid, string opusVersion, string opusRID, Chilkat.Xml xmlMessage)
        {
            Chilkat.Xml xmldoc = new Chilkat.Xml();
            xmldoc.Encoding = XmlEncoding;
            xmldoc.Tag = "FlexonMessage";
            xmldoc.NewChild2("OpusMessageGuid", opusMessageGuid.ToString());
            xmldoc.GetParent2();
            xmldoc.NewChild2("OpusVersion", opusVersion.ToString());
            xmldoc.GetParent2();
            xmldoc.NewChild2("OpusRID", opusRID.ToString());
            xmldoc.GetParent2();

            ChilkatHelper ch = new ChilkatHelper();
            xmldoc.NewChild2("xmlMessage", ch.EncryptToBase64(xmlMessage.GetXml()));
            xmldoc.GetRoot2();

            Chilkat.Xml message = new Chilkat.Xml();
            message.LoadXml(xmldoc.GetXml());
            return message;
        }
        /// <summary>
        /// Status is upper-cased. ErrorSource appears only when it is not Ingen, and xmlMessage or
        /// txtMessage only when non-empty. Example: ("Error", g, "", "Timeout",
        /// ErrorSource.@internal) gives Status ERROR, ErrorSource internal, MessageGuid g and a
        /// txtMessage holding the base64 of Timeout, with no xmlMessage element.
        /// </summary>
        static public Chilkat.Xml XmlGenerateResponse(string status, string opusMessageGuid, string xmlMessage = "", string txtMessage = "", ErrorSource errorSource = ErrorSource.Ingen)
        {
            Chilkat.Xml xmldoc = new Chilkat.Xml();
            xmldoc.Encoding = XmlEncoding;
            xmldoc.Tag = "FlexonResponse";
            xmldoc.NewChild2("Status", status.ToString().ToUpper());
            xmldoc.GetParent2();
            if (errorSource != ErrorSource.Ingen)
            {
                xmldoc.NewChild2("ErrorSource", errorSource.ToString());
                xmldoc.GetParent2();
            }
            xmldoc.NewChild2("MessageGuid", opusMessageGuid.ToString());
            xmldoc.GetParent2();

            if (xmlMessage != "")
            {
                ChilkatHelper ch = new ChilkatHelper();
                // xmlMessage is encrypted, whereas txtMessage below is only base64-encoded.
                xmldoc.NewChild2("xmlMessage", ch.EncryptToBase64(xmlMessage.ToString()));
            }
            if (txtMessage != "")
            {
                xmldoc.NewChild2("txtMessage", GalbemexHelper.TextToBase64(txtMessage.ToString()));
            }

            xmldoc.GetRoot2();

            Chilkat.Xml result = new Chilkat.Xml();
            result.LoadXml(xmldoc.GetXml());

            return result;
        }

        public enum ErrorSource
        {
            @internal = -1,
            Ingen = 0,
            Intellicount = 1,
            GalbemexEnterprise = 2
        }

        public GalbemexVouchers()
        {
            _iVouchers = 0;
            _iTransaction = 0;
            _vList = new List<Voucher_struct>();
            _tList = new List<Transaction_struct>();
        }

        /// <summary>
        /// Returns the new voucher's ID, which its transactions must pass as voucherID, or -1 if
        /// building the entry throws. A blank argument leaves its field null, so SaveVoucher leaves
        /// it out.
        /// </summary>
        public int AddVoucher(string company, string division, string year, string voucherType, string period, string voucherDate, string responsible, string accountant, string externalID = "")
        {
            int result; // -1 = failed

            try
            {
                Voucher_struct voucher = new Voucher_struct();

                voucher.ID = _iVouchers;
                if (!string.IsNullOrWhiteSpace(company))
                    voucher.Company = company;
                if (!string.IsNullOrWhiteSpace(division))
                    voucher.Division = division;
                if (!string.IsNullOrWhiteSpace(year))
                    voucher.Year = year;
                if (!string.IsNullOrWhiteSpace(voucherType))
                    voucher.VoucherType = voucherType;
                if (!string.IsNullOrWhiteSpace(period))
                    voucher.Period = period;

                // Date check
                string date = "";
                // The date is reparsed and stored as yyyy-MM-dd; a blank or unparseable date is
                // dropped, so the voucher gets no voucherDate element.
                if (IsDate(voucherDate, ref date))
                    voucher.VoucherDate = date;

                if (!string.IsNullOrWhiteSpace(responsible))
                    voucher.Responsible = responsible;
                if (!string.IsNullOrWhiteSpace(accountant))
                    voucher.Accountant = accountant;
                if (!string.IsNullOrWhiteSpace(externalID))
                    voucher.ExternalId = externalID;

                // The ID is the count before the add, e.g. the third voucher gets 2.
                result = _iVouchers;
                _iVouchers++;

                _vList.Add(voucher);
            }
            catch (Exception)
            {
                result = -1;
            }

            return result;
        }

        /// <summary>
        /// Returns true and sets ediDate to the yyyy-MM-dd form only when DateTime.TryParse accepts
        /// the text under the current culture; otherwise ediDate keeps its incoming value.
        /// </summary>
        private bool IsDate(string str, ref string ediDate)
        {
            if (string.IsNullOrWhiteSpace(str))
                return false;
            try
            {
                DateTime date;
                if (DateTime.TryParse(str, out date))
                {
                    ediDate = date.ToString("yyyy-MM-dd");
                    return true;
                }
            }
            catch (Exception)
            {
                // Not a date
            }
            return false;
        }

        /// <summary>
        /// Places dim2 to dim10 at indices 2 to 10 of an 11-slot list, with "" at 0 and 1, so the
        /// list overload's rule that index equals dimension number holds.
        /// </summary>
        public int AddTransaction(int voucherID, string account, string voucherText, double baseAmount, string currency, string taxCode, string dim2 = "", string dim3 = "", string dim4 = "", string dim5 = "", string dim6 = "", string dim7 = "", string dim8 = "", string dim9 = "", string dim10 = "", string externalID = "")
        {
            List<string> dimensions = new List<string>
            {
                "",
                "",
                dim2,
                dim3,
                dim4,
                dim5,
                dim6,
                dim7,
                dim8,
                dim9,
                dim10,
            };

            return AddTransaction(voucherID, account, voucherText, baseAmount, currency, taxCode, dimensions, externalID);
        }

        /// <summary>
        /// Reads indices 2 to 10 of dimensionList, so the list needs at least 11 entries. A shorter
        /// one throws inside the try, and the method returns -1 without storing anything or using
        /// up an ID. A transaction whose voucherID matches no voucher is stored but never written
        /// by SaveVoucher.
        /// </summary>
        public int AddTransaction(int voucherID, string account, string voucherText, double baseAmount, string currency, string taxCode, List<string> dimensionList, string externalID = "")
        {
            int result; // -1 = failed

            try
            {
                Transaction_struct transaction = new Transaction_struct();
                transaction.ID = _iTransaction;
                transaction.VoucherID = voucherID;
                transaction.Account = account;

                transaction.Dim2 = dimensionList[2];
                transaction.Dim3 = dimensionList[3];
                transaction.Dim4 = dimensionList[4];
                transaction.Dim5 = dimensionList[5];
                transaction.Dim6 = dimensionList[6];
                transaction.Dim7 = dimensionList[7];
                transaction.Dim8 = dimensionList[8];
                transaction.Dim9 = dimensionList[9];
                transaction.Dim10 = dimensionList[10];
                transaction.VoucherText = voucherText;
                // Uses the current culture, e.g. 1234.5 becomes 1234,5 under a comma-decimal
                // culture; SaveVoucher swaps the comma for a dot later.
                transaction.BaseAmount = baseAmount.ToString();
                transaction.Currency = currency;
                transaction.TaxCode = taxCode;
                transaction.ExternalId = externalID;
                result = _iTransaction;
                _iTransaction++; // Næste nummer

                _tList.Add(transaction);
            }
            catch (Exception)
            {
                result = -1; // failed
            }

            return result;
        }

        /// <summary>
        /// Rebuilds CurrXml from the stored lists on each call; the lists are not cleared, so a
        /// second call reproduces the same vouchers plus anything added since. CurrXml moves down
        /// into each new vouchers, voucher and transaction node and steps back with GetParent2, so
        /// the next one becomes a sibling. GetRoot2 then returns it to the VUXML root before it is
        /// handed back.
        /// </summary>
        public Chilkat.Xml SaveVoucher(bool approveVoucher, bool updateVoucher)
        {
            CurrXml = new Chilkat.Xml();
            CurrXml.Tag = "VUXML";
            CurrXml.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance");
            CurrXml.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema");
            CurrXml.AddAttribute("xsi:noNamespaceSchemaLocation", "VUacctrans_v1p4.xsd");
            CurrXml.AddAttribute("MessageOwner", "GalbemexEnterprise");
            CurrXml.AddAttribute("MessageType", "Vouchers");
            CurrXml.AddAttribute("MessageVersion", "1.4");
            // Set on the root before CurrXml moves down to the vouchers child.
            CurrXml.Encoding = XmlEncoding;
            CurrXml = CurrXml.NewChild("vouchers", "");
            // Booleans are written as lowercase true or false.
            CurrXml.AddAttribute("approveVoucher", approveVoucher.ToString().ToLower());
            CurrXml.AddAttribute("updateVoucher", updateVoucher.ToString().ToLower());

            for (int i = 0; i <= _vList.Count - 1; i++)
            {
                Voucher_struct v = _vList[i];

                // Udlæs alle posteringer til bilag
                List<Transaction_struct> tList = GetTransactions(v.ID);
                if (tList != null) // Kun bilag med transaktioner
                {
                    CurrXml = CurrXml.NewChild("voucher", "");
                    if (!string.IsNullOrWhiteSpace(v.Company))
                        CurrXml.AddAttribute("company", v.Company.ToString());
                    if (!string.IsNullOrWhiteSpace(v.Division))
                        CurrXml.AddAttribute("division", v.Division.ToString());
                    if (!string.IsNullOrWhiteSpace(v.Year))
                        CurrXml.AddAttribute("year", v.Year.ToString());
                    if (!string.IsNullOrWhiteSpace(v.ExternalId))
                        CurrXml.AddAttribute("externalId", v.ExternalId.ToString());

                    if (!string.IsNullOrWhiteSpace(v.VoucherType))
                        CurrXml.NewChild2("voucherType", v.VoucherType.ToString());
                    if (!string.IsNullOrWhiteSpace(v.Period))
                        CurrXml.NewChild2("period", v.Period.ToString());
                    if (!string.IsNullOrWhiteSpace(v.VoucherDate))
                        CurrXml.NewChild2("voucherDate", v.VoucherDate.ToString());
                    if (!string.IsNullOrWhiteSpace(v.Responsible))
                        CurrXml.NewChild2("responsible", v.Responsible.ToString());
                    if (!string.IsNullOrWhiteSpace(v.Accountant))
                        CurrXml.NewChild2("accountant", v.Accountant.ToString());


                    for (int ii = 0; ii <= tList.Count - 1; ii++)
                    {
                        Transaction_struct t = tList[ii];
                        CurrXml = CurrXml.NewChild("transaction", "");

                        if (!string.IsNullOrWhiteSpace(t.ExternalId))
                            CurrXml.AddAttribute("externalId", t.ExternalId.ToString());

                        if (!string.IsNullOrWhiteSpace(t.Account))
                            CurrXml.NewChild2("account", t.Account.ToString());

                        if (!string.IsNullOrWhiteSpace(t.Dim2))
                            CurrXml.NewChild2("dimension2", t.Dim2.ToString());
                        if (!string.IsNullOrWhiteSpace(t.Dim3))
                            CurrXml.NewChild2("dimension3", t.Dim3.ToString());
                        if (!string.IsNullOrWhiteSpace(t.Dim4))
                            CurrXml.NewChild2("dimension4", t.Dim4.ToString());
                        if (!string.IsNullOrWhiteSpace(t.Dim5))
                            CurrXml.NewChild2("dimension5", t.Dim5.ToString());
                        if (!string.IsNullOrWhiteSpace(t.Dim6))
                            CurrXml.NewChild2("dimension6", t.Dim6.ToString());
                        if (!string.IsNullOrWhiteSpace(t.Dim7))
                            CurrXml.NewChild2("dimension7", t.Dim7.ToString());
                        if (!string.IsNullOrWhiteSpace(t.Dim8))
                            CurrXml.NewChild2("dimension8", t.Dim8.ToString());
                        if (!string.IsNullOrWhiteSpace(t.Dim9))
                            CurrXml.NewChild2("dimension9", t.Dim9.ToString());
                        if (!string.IsNullOrWhiteSpace(t.Dim10))
                            CurrXml.NewChild2("dimension10", t.Dim10.ToString());
                        if (!string.IsNullOrWhiteSpace(t.VoucherText))
                            CurrXml.NewChild2("voucherText", t.VoucherText.ToString());
                        // Always written, even for zero, with a comma decimal mark turned into a
                        // dot.
                        CurrXml.NewChild2("baseAmount", StringToAmount(t.BaseAmount.ToString())); // Obligatorisk
                        if (!string.IsNullOrWhiteSpace(t.Currency))
                            CurrXml.NewChild2("currency", t.Currency.ToString());
                        if (!string.IsNullOrWhiteSpace(t.TaxCode))
                            CurrXml.NewChild2("taxCode", t.TaxCode.ToString());

                        // Steps back from this transaction to its voucher, so the next transaction
                        // is added beside it.
                        CurrXml.GetParent2();
                    }
                    // Steps back to the vouchers node for the next voucher.
                    CurrXml.GetParent2();
                }
            }
            CurrXml.GetRoot2();
            return CurrXml;
        }

        /// <summary>
        /// Only the comma is replaced; double.ToString's default format emits no group separators,
        /// so 1234,5 becomes 1234.5.
        /// </summary>
        private string StringToAmount(string str)
        {
            return str.Replace(",", ".");
        }

        /// <summary>
        /// Linear scan in insertion order. Returns null only when no transactions were added at
        /// all; once any exists, a voucher without its own transactions gets an empty list, which
        /// SaveVoucher still writes as a voucher element with no transaction children.
        /// </summary>
        private List<Transaction_struct> GetTransactions(int voucherID)
        {
            List<Transaction_struct> result = new List<Transaction_struct>();
            if (_tList.Count > 0)
            {
                for (int i = 0; i <= _tList.Count - 1; i++)
                {
                    Transaction_struct t = _tList[i];
                    if (t.VoucherID == voucherID)
                    {
                        result.Add(t);
                    }
                }
            }
            else
            {
                result = null;
            }
            return result;
        }
    }
}
