/*
 * Wraps the GALBEMEX link web service, through which referrals, dialogues, referral responses and
 * Medaxess booking messages are sent. Each Send overload builds a list of recipient identities and
 * an ExternalClientMessage holding a base64 payload, then opens a fresh WCF channel through
 * ConnectToGalbemex and calls SendMessage. The parameterless ConnectToGalbemex reads server, port,
 * username and password from positions 0 to 3 of settings group 9005 and passes them to
 * SetupConnection, which builds the Basic-auth HTTP binding. CheckGalbemexSettings and
 * GetMissingGalbemexSettings test those same four positions. Every send wraps a failure in a plain
 * Exception that carries only the inner message.
 */
using OPUS.BusinessLogic.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;

// Denna klass hanterar GALBEMEX's länkservice som hanterar externa remisser
namespace OPUS.DataAccess.Main.ExternalService
{
    public partial class GalbemexExternalService : OPUS.DataAccess.Main.ExternalService.ExternalService
    {
        #region Fields
        #endregion

        #region Properties
        public override string Name
        {
            get { return "GalbemexExternalService"; }
        }
        #endregion

        #region Methods
        /// <summary>
        /// Sends a referral. Each original recipient and each copy recipient adds two identities in
        /// turn: its organisation number typed "ENH" and its HerId typed "HER". Two originals and
        /// one copy therefore produce six entries. Unlike the Dialogue overload, recipients are not
        /// filtered by send mode.
        /// </summary>
        internal void Send(Remittance rem, MessageHeaderInfo header)
        {
            List<Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent> RecipientList = new List<Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent>();
            for (int i = 0; i < header.MessageOriginalRecipients.Count; i++)
            {
                string OrgNummber = header.MessageOriginalRecipients[i].InstOrgNo;
                string OrgNummerType = "ENH";   // Vilken typ av ID som är skickat, finns redan i Galbemex (ENH = Orgnummer)
                string GuiServiceReceiver = header.MessageOriginalRecipients[i].PersonHerId;
                string GuiServiceReceiverType = "HER"; // Vilken typ av ID som är skickat, finns redan i Galbemex (HER = GUI service)
                RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = OrgNummber, TypeId = OrgNummerType });
                RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = GuiServiceReceiver, TypeId = GuiServiceReceiverType });
            }

            // Copy recipients are appended after all original recipients and follow the same
            // two-entry pattern per recipient.
            if (header.MessageCopyRecipients.Count > 0)
            {
                for (int i = 0; i < header.MessageCopyRecipients.Count; i++)
                {
                    string OrgNummber = header.MessageCopyRecipients[i].InstOrgNo;
                    string OrgNummerType = "ENH";   // Vilken typ av ID som är skickat, finns redan i Galbemex (ENH = Orgnummer)
                    string GuiServiceReceiver = header.MessageCopyRecipients[i].PersonHerId;
                    string GuiServiceReceiverType = "HER"; // Vilken typ av ID som är skickat, finns redan i Galbemex (HER = GUI service)

                    RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = OrgNummber, TypeId = OrgNummerType });
                    RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = GuiServiceReceiver, TypeId = GuiServiceReceiverType });
                }
            }

            var TempMessage = new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientMessage();
            // The referral's own MessageGUID becomes the conversation id, so later replies can
            // refer back to it.
            TempMessage.ConversationId = rem.MessageGUID.ToString();

            TempMessage.MessageBase64 = rem.MessageBase64;
            TempMessage.MessageType = "HENVISNING"; // Vilken typ av meddelande, máste finnas dokumenterat i Galbemex
            // Only the treater name is used here; the Dialogue and response overloads prefix it
            // with the organisation name.
            TempMessage.ReceiverName = header.ReceiverTreaterName;
            TempMessage.SenderName = rem.SenderName;
            try
            {
                // A new channel is created for every send and is not reused between calls.
                var GalbemexClient = ConnectToGalbemex();
                GalbemexClient.SendMessage(RecipientList, TempMessage);
            }
            catch (Exception ex)
            {
                // The inner exception object is not kept. Only its message survives, after a fixed
                // prefix and a newline.
                throw new Exception("Error sending remittance via GALBEMEX:\n " + ex.Message);
            }
        }
        /// <summary>
        /// Sends a dialogue message. Only recipients whose MessageSendMode is SEND_GALBEMEX are
        /// included, and each adds an ENH and a HER identity. A null recipient collection is
        /// skipped, so both can be null and an empty list is still sent.
        /// </summary>
        internal void Send(Dialogue dialogue, MessageHeaderInfo header)
        {
            var RecipientList = new List<Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent>();

            if (header.MessageOriginalRecipients != null)
            {
                foreach (var recipient in header.MessageOriginalRecipients.Where(recipient => recipient.MessageSendMode == BusinessLogic.Enums.MessageSendModeEnum.SEND_GALBEMEX).ToList())
                {
                    RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = recipient.InstOrgNo, TypeId = "ENH" });
                    RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = recipient.PersonHerId, TypeId = "HER" });
                }
            }

            if (header.MessageCopyRecipients != null)
            {
                foreach (var recipient in header.MessageCopyRecipients.Where(recipient => recipient.MessageSendMode == BusinessLogic.Enums.MessageSendModeEnum.SEND_GALBEMEX).ToList())
                {
                    RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = recipient.InstOrgNo, TypeId = "ENH" });
                    RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = recipient.PersonHerId, TypeId = "HER" });
                }
            }

            var TempMessage = new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientMessage();
            // RefToConversationGUID ties the dialogue to an existing conversation rather than
            // starting a new one.
            TempMessage.ConversationId = dialogue.RefToConversationGUID.ToString();

            TempMessage.MessageBase64 = dialogue.MessageBase64;
            // The message type comes from the dialogue itself rather than being fixed, so it must
            // match a type GALBEMEX knows.
            TempMessage.MessageType = dialogue.MessageTypeToString(dialogue); // Vilken typ av meddelande, máste finnas dokumenterat i Galbemex
            // Names are the organisation name and the treater name joined by a single space; a
            // missing part leaves a leading or trailing space.
            TempMessage.ReceiverName = header.ReceiverOrganisationName + " " + header.ReceiverTreaterName;
            TempMessage.SenderName = header.SenderOrganisationName + " " + header.SenderTreaterName;
            try
            {
                var GalbemexClient = ConnectToGalbemex();
                GalbemexClient.SendMessage(RecipientList, TempMessage);
            }
            catch (Exception ex)
            {
                throw new Exception("Error sending dialouge via GALBEMEX:\n " + ex.Message);
            }
        }

        /// <summary>
        /// Sends a Medaxess booking export to the single fixed recipient "medaxess" typed "LOK". It
        /// returns the newly generated conversation Guid so the caller can track the message. The
        /// Guid is returned only after SendMessage completes without throwing.
        /// </summary>
        internal Guid Send(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess.MedaxessBookingExport exportMessage, string senderName)
        {
            var RecipientList = new List<Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent>();
            RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = "medaxess", TypeId = "LOK" });
            Guid guid = System.Guid.NewGuid();
            var TempMessage = new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientMessage();
            TempMessage.ConversationId = guid.ToString();            
            TempMessage.MessageType = "MEDAXESS"; // ? Vilken typ av meddelande, máste finnas dokumenterat i Galbemex
            TempMessage.ReceiverName = "Galbemex medaxess";
            TempMessage.SenderName = senderName; 
            // The export is serialized, and the resulting bytes are base64-encoded into the
            // payload.
            TempMessage.MessageBase64 = Convert.ToBase64String(exportMessage.SerializeMessage(true).ToArray());
            try
            {
                var GalbemexClient = ConnectToGalbemex();
                GalbemexClient.SendMessage(RecipientList, TempMessage);
                return guid;
            }
            catch (Exception ex)
            {
                throw new Exception("Error sending timeslots via GALBEMEX:\n " + ex.Message);
            }
        }

        /// <summary>
        /// Same flow as the booking export overload, with a booking message as payload and its own
        /// error text; it also returns the fresh conversation Guid.
        /// </summary>
        internal Guid Send(Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess.MedaxessBookingMessage exportMessage, string senderName)
        {
            var RecipientList = new List<Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent>();
            RecipientList.Add(new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientIdent { Ident = "medaxess", TypeId = "LOK" });
            Guid guid = System.Guid.NewGuid();
            var TempMessage = new Galbemex.Samhandling.Link.BusinessDefines.ExternalClientMessage();
            TempMessage.ConversationId = guid.ToString();
            TempMessage.MessageType = "MEDAXESS"; // ? Vilken typ av meddelande, máste finnas dokumenterat i Galbemex
            TempMessage.ReceiverName = "Galbemex medaxess";
            TempMessage.SenderName = senderName;
            TempMessage.MessageBase64 = Convert.ToBase64String(exportMessage.SerializeMessage(true).ToArray());
            try
            {
                var GalbemexClient = ConnectToGalbemex();
                GalbemexClient.SendMessage(RecipientList, TempMessage);
                return guid;
            }
            catch (Exception ex)
            {
                throw new Exception("Error sending timebooking receipt via GALBEMEX:\n " + ex.Message);
            }
        }

        /// <summary>
        /// Connects with caller-supplied values instead of settings group 9005. The port is used as
        /// given, without parsing, to build the http URL.
        /// </summary>
        private Galbemex.Samhandling.Link.BusinessDefines.IExternalClientWebservice ConnectToGalbemex(string host, string port, string username, string password)
        {
            try
            {
                var Client = SetupConnection($"http://{host}:{port}/", username, password);
                return Client;
            }
            catch (Exception e)
            {
                throw new Exception(e.Message);
            }
        }
        /// <summary>
        /// Builds the connection from the stored settings. Position 0 holds the server, 1 the port,
        /// 2 the username and 3 the password.
        /// </summary>
        private Galbemex.Samhandling.Link.BusinessDefines.IExternalClientWebservice ConnectToGalbemex()
        {
            try
            {
                var Temp = OPUS.BusinessLogic.Facade.Settings.GetSettingGroup(9005);
                string server = Temp[0].ValueToString();
                // A non-numeric port makes int.Parse throw; a group with fewer than four entries
                // throws on indexing. Both are rethrown below as a plain Exception.
                int port = int.Parse(Temp[1].ValueToString());
                string username = Temp[2].ValueToString();
                string password = Temp[3].ValueToString();

                var Client = SetupConnection($"http://{server}:{port}/", username, password);
                return Client;
            }
            catch (Exception e)
            {
                // Rethrowing as new Exception(e.Message) drops the original exception type and
                // stack trace.
                throw new Exception(e.Message);
            }
        }
        /// <summary>
        /// Creates a WCF channel to the given URL using BasicHttpBinding with HTTP Basic
        /// credentials, 30-second timeouts and maximal size quotas. The returned proxy is ready for
        /// calls such as SendMessage.
        /// </summary>
        public Galbemex.Samhandling.Link.BusinessDefines.IExternalClientWebservice SetupConnection(string url, string username, string password)
        {
            /************************************************************************
             * Vismas inställningar (anges i timmar)
             * 
             * 24h = 24 * 3600 * 10^7 = 864000000000
             *  5h =  5 * 3600 * 10^7 = 180000000000
             * 30m = 30 *   60 * 10^7 =  18000000000
             *  5m =  5 *   60 * 10^7 =   3000000000
             *  1m =          60 * 10^7 =    600000000
             * 30s =          30 * 10^7 =    300000000
             *               5 * 10^7 =     50000000
             */// 30 sekunder
            var TimeOut = new TimeSpan(300000000);
            var MyBasicHttpBinding = new BasicHttpBinding();

            // TransportCredentialOnly sends the Basic username and password in the HTTP header
            // without requiring HTTPS, which matches the http URLs built by the connect methods.
            MyBasicHttpBinding.Security.Mode = BasicHttpSecurityMode.TransportCredentialOnly;
            MyBasicHttpBinding.Security.Transport.ClientCredentialType = HttpClientCredentialType.Basic;
            // TimeSpan ticks are 100 ns each, so 300000000 ticks equal 30 seconds. The send,
            // receive and close timeouts all share this value.
            MyBasicHttpBinding.SendTimeout = TimeOut;
            MyBasicHttpBinding.ReceiveTimeout = TimeOut;
            MyBasicHttpBinding.CloseTimeout = TimeOut;
            // Every reader quota and buffer limit is raised to Int32.MaxValue (2147483647), so
            // large base64 payloads are not rejected by the default WCF limits.
            MyBasicHttpBinding.ReaderQuotas.MaxDepth = Int32.MaxValue;
            MyBasicHttpBinding.ReaderQuotas.MaxStringContentLength = Int32.MaxValue;
            MyBasicHttpBinding.ReaderQuotas.MaxArrayLength = Int32.MaxValue;
            MyBasicHttpBinding.ReaderQuotas.MaxBytesPerRead = Int32.MaxValue;
            MyBasicHttpBinding.ReaderQuotas.MaxNameTableCharCount = Int32.MaxValue;
            MyBasicHttpBinding.MaxBufferPoolSize = 2147483647;
            MyBasicHttpBinding.MaxBufferSize = Int32.MaxValue;
            MyBasicHttpBinding.MaxReceivedMessageSize = 2147483647;

            try
            {
                // Turns off keep-alive on the HTTP transport element found among the binding
                // elements this call creates.
                foreach (System.ServiceModel.Channels.BindingElement be in MyBasicHttpBinding.CreateBindingElements())
                {
                    if (be is System.ServiceModel.Channels.HttpTransportBindingElement)
                        ((System.ServiceModel.Channels.HttpTransportBindingElement)be).KeepAliveEnabled = false;
                }

                // The username and password are set on the factory's credentials before
                // CreateChannel, so the channel it creates uses them.
                var tempFactory = new ChannelFactory<Galbemex.Samhandling.Link.BusinessDefines.IExternalClientWebservice>(MyBasicHttpBinding, new EndpointAddress(url));
                tempFactory.Credentials.UserName.UserName = username;
                tempFactory.Credentials.UserName.Password = password;

                return tempFactory.CreateChannel();
            }
            catch (Exception ex)
            {
                throw new Exception("Error creating connection to GALBEMEX:\n " + ex.Message);
            }
        }

        /// <summary>
        /// Returns true only when all four values in settings group 9005 are non-empty. A missing
        /// group, too few entries or any other exception yields false instead of throwing.
        /// </summary>
        public bool CheckGalbemexSettings()
        {
            try
            {
                var Temp = OPUS.BusinessLogic.Facade.Settings.GetSettingGroup(9005);
                if (Temp[0].ValueToString() == "")
                {
                    return false;
                }
                if (Temp[1].ValueToString() == "")
                {
                    return false;
                }
                if (Temp[2].ValueToString() == "")
                {
                    return false;
                }
                if (Temp[3].ValueToString() == "")
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Returns one line per empty setting, in the order server, port, username, password. An
        /// empty result means all four are present. On an exception it returns the message with a
        /// prefix instead of throwing.
        /// </summary>
        public string GetMissingGalbemexSettings()
        {
            string error = "";
            try
            {
                var Temp = OPUS.BusinessLogic.Facade.Settings.GetSettingGroup(9005);
                if (Temp[0].ValueToString() == "")
                {
                    error += "Server setting missing\n"; ;
                }
                if (Temp[1].ValueToString() == "")
                {
                    error += "Port setting missing\n"; ;
                }
                if (Temp[2].ValueToString() == "")
                {
                    error += "Username setting missing\n"; ;
                }
                if (Temp[3].ValueToString() == "")
                {
                    error += "Password setting missing\n"; ;
                }
                return error;
            }
            catch (Exception ex)
            {
                return "Sompthing went wrong: " + ex.Message;
            }
        }
        #endregion

        /// <summary>
        /// Pushes a new OPUS message service URL to GALBEMEX, using explicitly supplied connection
        /// values. Exceptions from the channel call are not wrapped here.
        /// </summary>
        internal void SendOpusMessageServiceUrl(string host, string port, string username, string password, string url)
        {
            var galbemexClient = ConnectToGalbemex(host, port, username, password);
            galbemexClient.UpdateOpusMessageServiceUrl(url);
        }

        /// <summary>
        /// Sends a referral response to exactly one recipient, built from the receiver
        /// organisation's HerId and its type id from the header. The response is rendered as KITH
        /// XML, encoded as UTF-8 and then as base64, and sent as type "EPIKRISE" within the
        /// referral's conversation.
        /// </summary>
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
