/*
 * Feeds ExternalService.IsHelseIDValid a one-row DataSet holding a stored creation date, the
 * database's own creation date, an authorization URL and a certificate blob. The row is accepted
 * only when the two dates match. Only then are the URL and the blob's text copied into the config.
 */
using System;
using System.Data;
using System.Text;
using Rallavik.Privilix;
using Xunit;

namespace Rallavik.ServiceModules.Tests
{
    public class PrivilixHelseIdTests
    {
        private static DataSet HelseIdRow(DateTime storedCreationDate, DateTime databaseCreationDate)
        {
            var table = new DataTable();
            table.Columns.Add("DatabaseCreationDate", typeof(DateTime));
            table.Columns.Add("sysDBCreationDate", typeof(DateTime));
            table.Columns.Add("AuthorizationURL", typeof(string));
            table.Columns.Add("Certificate", typeof(byte[]));
            table.Rows.Add(storedCreationDate, databaseCreationDate, "http://localhost:5081/connect/token", Encoding.UTF8.GetBytes("{\"clientId\":\"opus\"}"));
            var ds = new DataSet();
            ds.Tables.Add(table);
            return ds;
        }

        [Fact]
        public void HelseIdIsAcceptedOnlyWhenCreatedInThisDatabase()
        {
            var created = new DateTime(2024, 3, 1, 10, 0, 0);
            // esConfig is passed by ref, so the method fills its fields in place. The same object
            // is reused across both calls.
            var esConfig = new ExternalService.ExternalServiceConfig { URL = "http://localhost:5080" };

            // The dates differ by one day, so validation fails with the error text and HelseID
            // stays null.
            Assert.False(ExternalService.IsHelseIDValid(HelseIdRow(created, created.AddDays(1)), out string error, ref esConfig));
            Assert.Equal("HelseID is not created in this database.", error);
            Assert.Null(esConfig.HelseID);

            // Equal dates pass, and the certificate bytes come back as the same JSON text they
            // were built from.
            Assert.True(ExternalService.IsHelseIDValid(HelseIdRow(created, created), out error, ref esConfig));
            Assert.Equal("http://localhost:5081/connect/token", esConfig.AuthorizationURL);
            Assert.Equal("{\"clientId\":\"opus\"}", esConfig.HelseID);
        }
    }
}
