/*
 * Holds acquirer data as text and returns it Base64 encoded over its UTF-8 bytes. For example,
 * "ab" reads back as "YWI=", and an empty value reads back empty.
 */
using System;
using System.Text;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    class SaleToAcquirerData
    {
        private string acquirerData = String.Empty;
        public string AcquirerData {
            get
            {
                return acquirerData != String.Empty ? Convert.ToBase64String(Encoding.UTF8.GetBytes(acquirerData)) : String.Empty;
            }

            set {
                acquirerData = value;
            }
        }
    }
}
