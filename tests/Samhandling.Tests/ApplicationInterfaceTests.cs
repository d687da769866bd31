/*
 * Checks the messaging-server client against an IRemoteServer. RecordingServer stands in for the
 * server and keeps the last recipients and message it was sent. The tests decode the sent Base64
 * text back into a claim, check that a client built with no server refuses to send, and check that
 * a later SetServerURL sends calls to the new place instead.
 */
using System;
using System.IO;
using System.Net;
using System.Text;
using Galbemex.Samhandling.KomClient.ClientCore;
using Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// Sending a claim through the messaging-server client: the message goes out serialised and
    /// Base64-coded, addressed to the one recipient.
    /// </summary>
    public class ApplicationInterfaceTests
    {
        /// <summary>Records what the client hands to the messaging server.</summary>
        private class RecordingServer : IRemoteServer
        {
            /// <summary>
            /// These hold only the arguments of the most recent SendMessage and stay null until it
            /// is called.
            /// </summary>
            public ExternalClientIdent[] Recipients;
            public ExternalClientMessage Message;
            public string Url { get; set; }
            public int Timeout { get; set; }
            public ICredentials Credentials { get; set; }
            public IWebProxy Proxy { get; set; }
            /// <summary>
            /// The other members give fixed answers without throwing; with this server,
            /// TestConnection is expected to return true.
            /// </summary>
            public int[] ListMessages() { return new int[0]; }
            public ExternalClientMessage GetMessage(int messageId, bool messageIdSpecified) { return null; }
            public void AcceptMessage(int messageId, bool messageIdSpecified) { }
            public void SendMessage(ExternalClientIdent[] recipientIds, ExternalClientMessage message) { Recipients = recipientIds; Message = message; }
            public void RejectMessage(int messageId, bool messageIdSpecified, string reason) { }
            public int GetServerVersion() { return 1; }
        }

        [Fact]
        public void Claim_is_sent_serialised_to_its_recipient()
        {
            // CreateBehandlerKrav followed by AddKrav is the smallest claim these tests send.
            var claim = new BehandlerKravHandler();
            claim.CreateBehandlerKrav("TANN", "12345678903");
            claim.AddKrav(0, 0, "NOK");
            var server = new RecordingServer();

            // The arguments are the recipient's ident and id type, the receiver name, the
            // conversation id and the message. The recipient pair becomes the single entry of
            // Recipients.
            new ApplicationInterface(server).SendMessage("80624", "HER", "HELFO", "conv-1", claim);

            Assert.Equal(("80624", "HER"), (server.Recipients[0].Ident, server.Recipients[0].TypeId));
            Assert.Equal(("HELFO", "conv-1", "BEHANDLERKRAV"), (server.Message.ReceiverName, server.Message.ConversationId, server.Message.MessageType));
            // Decoding the Base64 text gives back the serialised XML, which is read again both for
            // its namespace and as a claim.
            var sent = new MemoryStream(Convert.FromBase64String(server.Message.MessageBase64));
            Assert.Equal("http://www.kith.no/xmlstds/bkm/2006-12-20", MessageHandler.GetMessageNamespace(sent));
            new BehandlerKravHandler(sent, true).GetBehandlerKrav(out var praksistype, out _);
            Assert.Equal("TANN", praksistype);
        }

        [Fact]
        public void Sending_without_a_server_location_is_refused()
        {
            // No server is given here, and sending fails with a message naming SetServerURL.
            var client = new ApplicationInterface();

            var e = Assert.Throws<Exception>(() => client.SendMessage("1", "HER", "x", "c", new BehandlerKravHandler()));
            Assert.Contains("SetServerURL", e.Message);
        }

        [Fact]
        public void Calls_after_a_new_server_location_go_to_that_location()
        {
            var client = new ApplicationInterface(new RecordingServer());
            // The injected RecordingServer answers, so the first test succeeds. After
            // SetServerURL, calls go to a local port where nothing listens, so the same call is
            // expected to fail.
            Assert.True(client.TestConnection());

            // Nothing listens on port 1 of this machine.
            client.SetServerURL("127.0.0.1", 1, null, null, 5000, false, null, 0, null, null);

            Assert.False(client.TestConnection());
        }
    }
}
