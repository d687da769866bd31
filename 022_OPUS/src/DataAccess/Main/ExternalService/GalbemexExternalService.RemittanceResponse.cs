// GalbemexExternalService.Send(RemittanceResponse ...), moved here unchanged from GalbemexExternalService.cs: it sends
// RemittanceResponse.ToKITHXml, which waits for 037's MessageSerializer and the handlers behind it (their XML classes are
// not in the first commit).
using OPUS.BusinessLogic.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;

namespace OPUS.DataAccess.Main.ExternalService
{
    public partial class GalbemexExternalService : OPUS.DataAccess.Main.ExternalService.ExternalService
    {
        internal void Send(RemittanceResponse remResponse, MessageHeaderInfo header)
        {
            var RecipientList = new List<Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent>();

            string idType = header.ReceiverOrganisationHerId;
            string type = header.ReceiverOrganisationTypeId; //(ENH = Orgnummer)

            RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = idType, TypeId = type });

            var TempMessage = new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientMessage();
            TempMessage.ConversationId = remResponse.RefToConversationGUID.ToString();

            string kithXml = remResponse.ToKITHXml(header);
            byte[] byteXml = System.Text.Encoding.UTF8.GetBytes(kithXml);

            TempMessage.MessageBase64 = Convert.ToBase64String(byteXml);
            TempMessage.MessageType = "EPIKRISE"; // Vilken typ av meddelande, máste finnas dokumenterat i Galbemex
            TempMessage.ReceiverName = header.ReceiverOrganisationName + " " + header.ReceiverTreaterName;
            TempMessage.SenderName = header.SenderOrganisationName + " " + header.SenderTreaterName;

            try
            {
                var GalbemexClient = ConnectToGalbemex();
                GalbemexClient.SendMessage(RecipientList, TempMessage);
            }
            catch (Exception ex)
            {
                throw new Exception("Error sending remittancerespons via GALBEMEX:\n " + ex.Message);
            }
        }
    }
}
