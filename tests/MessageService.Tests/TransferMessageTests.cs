using System;
using System.Collections.Generic;
using System.Reflection;
using System.Text;
using System.Xml.Linq;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.DataContracts;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Interfaces;
using Xunit;

namespace MessageService.Tests
{
    public class TransferMessageTests
    {
        // No SQL Server listens on port 1 of this machine: each database is named by its connection string only.
        private const string ClinicA = "Data Source=127.0.0.1,1;Initial Catalog=ClinicA;User ID=opus;Password=a;Connect Timeout=1";
        private const string ClinicB = "Data Source=127.0.0.1,1;Initial Catalog=ClinicB;User ID=opus;Password=b;Connect Timeout=1";

        /// <summary>Notes the connection string the business layer is given when it asks for its login.</summary>
        private class ConnectionWatcher : ISubscriber
        {
            public readonly List<string> ConnectionStrings = new List<string>();

            public void OnMessagePosted(object sender, EventArgs e)
            {
                var args = e as InitBLEventArgs;
                if (args != null && args.ConnectionController.LoginInfo != null)
                    ConnectionStrings.Add(args.ConnectionController.LoginInfo.ConnectionString);
            }
        }

        private static Message Referral(string departmentHerId)
        {
            var xml = "<Message xmlns=\"http://www.kith.no/xmlstds/henvisning/2005-07-08\"><Type V=\"H\" DN=\"Henvisning\" /><ServReq>" +
                      "<ServProvider><Role V=\"SPR\" /><HCP><Inst><Name>Tannklinikk</Name><Id>974600951</Id><TypeId V=\"ENH\" />" +
                      "<Dept><Name>Avdeling</Name><Id>" + departmentHerId + "</Id><TypeId V=\"HER\" /></Dept></Inst></HCP></ServProvider>" +
                      "</ServReq></Message>";
            return new Message { MessageBase64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(xml)) };
        }

        [Fact]
        public void TransferMessage_RoutesEachMessageToTheDatabaseOfItsRecipient()
        {
            // the service's setting for several databases (its app.config's HasMultipleDatabases)
            var settings = (System.Configuration.SettingsBase)typeof(Rallavik.MessageService.MessageService).Assembly
                .GetType("Rallavik.MessageService.Properties.Settings").GetProperty("Default").GetValue(null);
            settings["HasMultipleDatabases"] = true;

            var service = new Rallavik.MessageService.MessageService();

            // the routing table: recipient (HER) id -> target system
            var targetSystems = typeof(Rallavik.MessageService.MessageService)
                .GetProperty("_targetSystems", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(service);
            var byRecipient = (Dictionary<string, string>)targetSystems.GetType()
                .GetProperty("_targetSystemsByRecipientID", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(targetSystems);
            byRecipient["4711"] = ClinicA;
            byRecipient["4712"] = ClinicB;

            var watcher = new ConnectionWatcher();
            MessageBroker.Instance().AddSubscriber(watcher);
            try
            {
                var toB = service.TransferMessage(Referral("4712"));
                var toA = service.TransferMessage(Referral("4711"));
                var toNobody = service.TransferMessage(Referral("9999"));

                Assert.Equal(new[] { ClinicB, ClinicA }, watcher.ConnectionStrings);
                // the store itself ends at the connection: nothing listens there
                Assert.False(toB.IsMessageAccepted);
                Assert.False(toNobody.IsMessageAccepted);
                Assert.Contains("[9999] was not found", toNobody.ErrorMessage);
            }
            finally
            {
                MessageBroker.Instance().RemoveSubscriber(watcher);
            }
        }

        [Fact]
        public void ARemittanceResponseIsRoutedByItsRequesterNotItsSender()
        {
            // a response goes from the service provider (4712) back to the requester (4711)
            var xml = XDocument.Parse("<Message><ServRprt>" +
                "<ServProvider><HCP><Inst><Id>974600951</Id><Dept><Id>4712</Id><TypeId V=\"HER\" /></Dept></Inst></HCP></ServProvider>" +
                "<Requester><HCP><Inst><Id>883700952</Id><Dept><Id>4711</Id><TypeId V=\"HER\" /></Dept></Inst></HCP></Requester>" +
                "</ServRprt></Message>");

            var controller = new RemittanceResponseController(false);

            Assert.Equal(new[] { "4711", "HER" }, controller.GetDepartmentNumberFromXml(xml));
            Assert.Equal("883700952", controller.GetOrganisationNumberFromXml(xml));
        }
    }
}
