// The message service's TargetSystemController (routing of an EgenandelSvar): the HER ids of the receiver that HELFO's
// answer to a co-payment query names in its MsgHead (the xml's namespaces stripped, as
// ExternalMessage.ConvertBase64ToXml gives it). And, for 056's exemption-card query (NavEgenandelHandler), the check of
// HELFO's answer: the message service stores it in the message central (ExternalMessageController.ReceiveMessage, type
// Egenandelsforsresponse, its parent the query's MsgId); no file gives the answer's fields, so a free card is read as an
// element of the answer named for it as the query names it (Frikort...), and an AppRec to the query as an error.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Xml.Linq;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Enums;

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

        /// <summary>
        /// Whether HELFO has answered the query of the given MsgId: NoReply until the answer (or an AppRec to it) stands in
        /// the message central; the answer's XML is handed back in xml.
        /// </summary>
        public EgenandelSvarStatus CheckEgenandelSvarStatus(Guid messageID, ref string xml)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@RefToParentGUID", messageID),
                new SqlParameter("@Answer", ExternalMessageTypesEnum.Egenandelsforsresponse.ToString()),
                new SqlParameter("@AppRec", ExternalMessageTypesEnum.XmlApprec.ToString())
            };
            DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT TOP 1 MessageType, XmlMessage FROM MessageCentral WHERE RefToParentGUID = @RefToParentGUID " +
                "AND MessageType IN (@Answer, @AppRec) ORDER BY CASE WHEN MessageType = @Answer THEN 0 ELSE 1 END", null, parameters);
            if (ds == null || ds.Tables.Count == 0 || ds.Tables[0].Rows.Count == 0)
                return EgenandelSvarStatus.NoReply;
            DataRow row = ds.Tables[0].Rows[0];
            xml = row["XmlMessage"] as string ?? "";
            if ((string)row["MessageType"] != ExternalMessageTypesEnum.Egenandelsforsresponse.ToString())
                return EgenandelSvarStatus.Error;
            return GetEgenandelSvarStatus(xml);
        }

        /// <summary>The status an answer's XML gives: Error when it holds no EgenandelSvar.</summary>
        public EgenandelSvarStatus GetEgenandelSvarStatus(string xml)
        {
            XElement answer;
            try
            {
                answer = XDocument.Parse(xml).Descendants().FirstOrDefault(e => e.Name.LocalName.StartsWith("EgenandelSvar"));
            }
            catch (System.Xml.XmlException)
            {
                return EgenandelSvarStatus.Error;
            }
            if (answer == null)
                return EgenandelSvarStatus.Error;
            return answer.Descendants().Any(e => e.Name.LocalName.StartsWith("Frikort")) ? EgenandelSvarStatus.HasFreeCard : EgenandelSvarStatus.NoFreeCard;
        }

        private static bool IsHerId(XElement ident)
        {
            var typeId = ident.Element("TypeId");
            return typeId != null && ((string)typeId.Attribute("V") ?? "").ToUpper() == "HER";
        }
    }
}
