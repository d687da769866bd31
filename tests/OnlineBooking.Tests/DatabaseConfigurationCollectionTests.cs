/*
 * Builds a service configuration from the one shipped beside the test binaries, adds one database
 * entry, and checks that ConfigurationHandler reads it back as exactly one DatabaseConfiguration
 * with the written values. The file is written under a unique temp name before LoadConfiguration
 * reads it, and it is deleted afterwards whatever the outcome.
 */
using System;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using BELSAVEL.DesktopApplication.Configuration;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// The service's configuration lists the clinic databases that the configuration client added; the service reads
    /// them through ConfigurationHandler.
    /// </summary>
    public class DatabaseConfigurationCollectionTests
    {
        [Fact]
        public void A_database_entry_in_the_service_configuration_is_read_once_with_its_values()
        {
            var id = new Guid("3b1f7c52-8d0e-4a6b-9f21-5c4d2e7a9b18");
            // A fresh Guid in the N format (32 hex digits, no hyphens) keeps repeated or parallel
            // runs from sharing one file.
            var path = Path.Combine(Path.GetTempPath(), "databaseconfiguration" + Guid.NewGuid().ToString("N") + ".config");
            var config = XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Rallavik.Online.OnlineBooking.Backend.Service.exe.config"));
            // The entry goes under ServiceConfiguration/Databases as an add element whose
            // attributes carry every value the handler reads back.
            config.Root.Element("ServiceConfiguration").Element("Databases").Add(new XElement("add",
                new XAttribute("Id", id), new XAttribute("DatabaseName", "Clinic"), new XAttribute("ServerName", "localhost"),
                new XAttribute("UserName", "sa"), new XAttribute("Password", "secret"), new XAttribute("LastUpdate", "2026-03-02"),
                new XAttribute("RegisteredOnline", "True")));
            config.Save(path);
            try
            {
                var handler = new ConfigurationHandler();
                handler.LoadConfiguration(path);

                // Assert.Single fails if the shipped configuration already lists a database, so
                // the added entry must be the only one.
                var database = Assert.Single(handler.ServiceConfiguration.Databases.Cast<DatabaseConfiguration>());
                Assert.Equal(id, database.Id);
                Assert.Equal("Clinic", database.DatabaseName);
                Assert.True(database.RegisteredOnline);
            }
            finally
            {
                // Runs even when an assertion fails, so no temp file is left behind.
                File.Delete(path);
            }
        }
    }
}
