// Written from its caller, the message service's TargetSystemController (routing of an EgenandelSvar): the HER ids of
// the receiver that HELFO's answer to a co-payment query names in its MsgHead (the xml's namespaces stripped, as
// ExternalMessage.ConvertBase64ToXml gives it).
using System.Linq;
using System.Xml.Linq;

namespace OPUS.BusinessLogic.Controllers
{
    public class HelfoController
    {
        /// <summary>
        /// The HER id of the receiving health care professional; null when there is none.
        /// </summary>
        public string GetEmployeeHerIdFromEgenandelSvar(XDocument xml)
        {
            return (from hp in xml.Descendants("Receiver").Descendants("HealthcareProfessional")
                    from ident in hp.Elements("Ident")
                    where IsHerId(ident)
                    select (string)ident.Element("Id")).FirstOrDefault();
        }

        /// <summary>
        /// The HER id of the receiving organisation, the innermost one that has a HER id; null when there is none.
        /// </summary>
        public string GetOrganisationHerIdFromEgenandelSvar(XDocument xml)
        {
            return (from org in xml.Descendants("Receiver").Descendants("Organisation")
                    from ident in org.Elements("Ident")
                    where IsHerId(ident)
                    select (string)ident.Element("Id")).LastOrDefault();
        }

        private static bool IsHerId(XElement ident)
        {
            var typeId = ident.Element("TypeId");
            return typeId != null && ((string)typeId.Attribute("V") ?? "").ToUpper() == "HER";
        }
    }
}
