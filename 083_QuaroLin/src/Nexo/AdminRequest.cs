/*
 * Builds an Admin service request whose only content is a ServiceIdentification element, filled
 * from the chosen enum value when Request is read.
 */
using System;
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    class AdminRequest : NexoRequest
    {
        public enum ServiceIdentifications { UM01, OM01, OM02, OM03, OM04 };
        public ServiceIdentifications ServiceIdentification { get; set; } = ServiceIdentifications.UM01;
        public AdminRequest(string serviceId, string poiid) : base("Admin", "Service", serviceId, poiid)
        {
        }
        public override XElement Request
        {
            get
            {
                var si = ServiceIdentification.ToString();
                // For OM01 and OM03 the enum name is followed by a comma and a fixed suffix. For
                // example, OM03 is sent as "OM03," plus that suffix, while the other values are
                // sent as the bare name.
                if (ServiceIdentification == ServiceIdentifications.OM01 || ServiceIdentification == ServiceIdentifications.OM03)
                {
                    si = String.Format("{0},ADMIN_PASSWORD_PLACEHOLDER", ServiceIdentification.ToString());
                }
                _request.XPathSelectElement("./AdminRequest").Add(
                    new XElement("ServiceIdentification", si)
                );
                return _request;
            }
        }
    }
}
