/*
 * Runs the private steps of ExportFunctions and ImportFunctions on hand-built data sets.
 * FilledExport merges a small export into DSData the way the export does; the export tests call
 * their steps on it by name through Call and check the rows and ID lists left behind. The import
 * tests build plain DataSets holding old and new keys and check how rows are repointed. The last
 * test writes an export to a file, reads it back into DSData and hands it to DBManager.ImportData.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Reflection;
using OPUS.DataAccess;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.ExportImport;
using Xunit;

namespace DataAccess.Tests
{
    /// <summary>
    /// The export's and import's work on a DataSet, without a server. Their steps are private and
    /// their public paths start with the fetchers (the server), so the steps are called by
    /// reflection (the classes themselves are internal and reached through InternalsVisibleTo).
    /// </summary>
    public class ExportImportTests
    {
        /// <summary>
        /// Looks the method up on the runtime type and invokes it with the given array; Invoke
        /// writes ref and out results back into that array, which the tests read after the call.
        /// </summary>
        private static object Call(object target, string method, params object[] args)
        {
            MethodInfo m = target.GetType().GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance);
            return m.Invoke(target, args);
        }

        /// <summary>
        /// Merges rows into a DSData table the way ExportFunctions does: from a fetched table with the
        /// server's column types and a column DSData does not keep.
        /// </summary>
        private static void Merge(DSData ds, string table, string[] columns, Type[] types, params object[][] rows)
        {
            // Each row array gives one value per column plus a trailing value for NotExported.
            DataTable fetched = new DataTable(table);
            for (int i = 0; i < columns.Length; i++)
                fetched.Columns.Add(columns[i], types[i]);
            fetched.Columns.Add("NotExported", typeof(string));
            foreach (object[] row in rows)
                fetched.Rows.Add(row);
            // MissingSchemaAction.Ignore adds no column that the DSData table lacks.
            ds.Tables[table].Merge(fetched, true, MissingSchemaAction.Ignore);
        }

        private static DSData FilledExport()
        {
            DSData ds = new DSData();
            // Patient 9 has a null CreationType; employee 101 and business 201 recur across
            // tables, so the collecting steps must drop duplicates.
            Merge(ds, "Patient", new[] { "ActorID", "CreationType", "RespEmployee_ID", "RespBusiness_ID" },
                new[] { typeof(int), typeof(byte), typeof(int), typeof(int) },
                new object[] { 7, (byte)0, 101, 201, "x" },
                new object[] { 9, DBNull.Value, 102, 201, "x" });
            Merge(ds, "Booking", new[] { "BookingID", "Actor_ID", "RespEmployee_ID" },
                new[] { typeof(int), typeof(int), typeof(int) },
                new object[] { 1, 7, 101, "x" },
                new object[] { 2, 9, 103, "x" });
            // The third row's code 1000 with reference 303 yields no customer; the second row has
            // a null RID.
            Merge(ds, "Journal", new[] { "ID", "PID", "BID", "RID", "Kode", "RefTBID" },
                new[] { typeof(int), typeof(int), typeof(int), typeof(int), typeof(short), typeof(int) },
                new object[] { 1, 7, 11, 21, (short)22150, 301, "x" },
                new object[] { 2, 9, 12, DBNull.Value, (short)22805, 302, "x" },
                new object[] { 3, 9, 11, 22, (short)1000, 303, "x" });
            Merge(ds, "Recall", new[] { "RecallGUID", "Patient_ID", "Business_ID", "Employee_ID" },
                new[] { typeof(Guid), typeof(int), typeof(int), typeof(int) },
                new object[] { Guid.NewGuid(), 7, 202, 104, "x" });
            Merge(ds, "Health", new[] { "HealthID", "Patient_ID", "Employee_ID", "SignEmployee_ID" },
                new[] { typeof(int), typeof(int), typeof(int), typeof(int) },
                new object[] { 1, 7, 105, DBNull.Value, "x" });
            Merge(ds, "kjoKlinisk", new[] { "ID", "PID", "BID", "RID" },
                new[] { typeof(int), typeof(int), typeof(int), typeof(int) },
                new object[] { 1, 7, 13, 23, "x" });
            return ds;
        }

        [Fact]
        public void Export_MarksEveryPatientImported_AndKeepsOnlyItsColumns()
        {
            DSData ds = FilledExport();

            // The row with a null CreationType must end with 2 as well.
            Call(new ExportFunctions(null), "SetActorCreationType", ds);

            Assert.False(ds.Tables["Patient"].Columns.Contains("NotExported"));
            Assert.Equal(2, ds.Tables["Patient"].Rows.Count);
            foreach (DataRow row in ds.Tables["Patient"].Rows)
                Assert.Equal((byte)2, row["CreationType"]);
        }

        [Fact]
        public void Export_CollectsTheEmployeesAndBusinessesItsRowsName()
        {
            DSData ds = FilledExport();
            // The two null slots receive the lists that the method fills through its ref or out
            // parameters.
            object[] args = { ds, null, null };

            Call(new ExportFunctions(null), "findAllEmployees", args);
            List<int> employees = (List<int>)args[1];
            List<int> employeeLicenses = (List<int>)args[2];

            // Actor IDs from Patient, Booking, Recall and Health, once each; license IDs (BID) from
            // Journal and the kjo tables.
            Assert.Equal(new[] { 101, 102, 103, 104, 105 }, employees);
            // Order of first appearance: 101 and 102 from Patient, 103 from Booking, 104 from
            // Recall, 105 from Health; the null SignEmployee_ID adds nothing. Licenses 11 and 12
            // come from Journal, with 11 counted once, and 13 from kjoKlinisk.
            Assert.Equal(new[] { 11, 12, 13 }, employeeLicenses);

            args = new object[] { ds, null, null };
            Call(new ExportFunctions(null), "findAllBusinesses", args);
            // Business 201 appears twice in Patient and 202 comes from Recall; RID 21 and 22 come
            // from Journal, skipping the null, and 23 from kjoKlinisk.
            Assert.Equal(new[] { 201, 202 }, (List<int>)args[1]);
            Assert.Equal(new[] { 21, 22, 23 }, (List<int>)args[2]);
        }

        // An evaluation row (kjoEval) brings its employee license and business into the export,
        // like the rows of the other kjo tables.
        [Fact]
        public void Export_CollectsTheEmployeeAndBusinessOfAnEvaluationRow()
        {
            DSData ds = FilledExport();
            // ds.Tables["kjoEval"] must exist in DSData, or Merge fails on a null table.
            Merge(ds, "kjoEval", new[] { "ID", "PID", "BID", "RID" },
                new[] { typeof(int), typeof(int), typeof(int), typeof(int) },
                new object[] { 1, 7, 14, 24, "x" });
            object[] args = { ds, null, null };

            Call(new ExportFunctions(null), "findAllEmployees", args);
            Assert.Contains(14, (List<int>)args[2]);

            args = new object[] { ds, null, null };
            Call(new ExportFunctions(null), "findAllBusinesses", args);
            Assert.Contains(24, (List<int>)args[2]);
        }

        [Fact]
        public void Export_CollectsTheCustomersOfThePatientCodes()
        {
            DSData ds = FilledExport();

            List<int> customers = (List<int>)Call(new ExportFunctions(null), "findAllCustomers", ds);

            // Only the Journal rows with codes 22150 and 22805 contribute their references.
            Assert.Equal(new[] { 301, 302 }, customers);
        }

        [Fact]
        public void Import_PointsTheRowsOfAPatientAtItsNewActor()
        {
            DataSet ds = new DataSet();
            DataTable patients = ds.Tables.Add("PatientImport");
            patients.Columns.Add("ActorID", typeof(int));
            patients.Columns.Add("OldPatientActorID", typeof(int));
            // Old patient 7 maps to new actor 501; old patient 9 maps to -1.
            patients.Rows.Add(501, 7);
            patients.Rows.Add(-1, 9);
            DataTable bookings = ds.Tables.Add("Booking");
            bookings.Columns.Add("BookingID", typeof(int));
            bookings.Columns.Add("Actor_ID", typeof(int));
            bookings.Rows.Add(1, 9);
            bookings.Rows.Add(2, 7);
            ImportFunctions import = new ImportFunctions(null);
            // The same array serves both calls: data set, table and the column that holds the
            // patient.
            object[] args = { ds, "Booking", "Actor_ID" };

            // The reset must come first: it copies each booking's Actor_ID into OldPatientActorID,
            // which the update then looks up in PatientImport.
            Call(import, "resetPatientActorID", args);
            Call(import, "updatePatientActorID", args);

            Assert.Equal(9, bookings.Rows[0]["OldPatientActorID"]);
            Assert.Equal(7, bookings.Rows[1]["OldPatientActorID"]);
            Assert.Equal(-1, bookings.Rows[0]["Actor_ID"]);
            // Booking 1 held old patient 9 and so gets -1; booking 2 held 7 and gets 501.
            Assert.Equal(501, bookings.Rows[1]["Actor_ID"]);
        }

        // Periods follow their booking to its new ID, and a row whose patient is not in the
        // import gets no patient rather than the ID of another.
        [Fact]
        public void Import_PointsPeriodsAtTheirNewBooking_AndAnUnknownPatientAtNone()
        {
            DataSet ds = new DataSet();
            DataTable patients = ds.Tables.Add("PatientImport");
            patients.Columns.Add("ActorID", typeof(int));
            patients.Columns.Add("OldPatientActorID", typeof(int));
            patients.Rows.Add(501, 7);
            DataTable bookings = ds.Tables.Add("Booking");
            bookings.Columns.Add("BookingID", typeof(int));
            bookings.Columns.Add("OldBookingID", typeof(int));
            bookings.Columns.Add("Actor_ID", typeof(int));
            bookings.Columns.Add("OldPatientActorID", typeof(int));
            // Booking 601 was booking 1 and points at old patient 8, which PatientImport does not
            // list.
            bookings.Rows.Add(601, 1, 0, 8);
            DataTable periods = ds.Tables.Add("Period");
            periods.Columns.Add("Booking_ID", typeof(int));
            periods.Columns.Add("OldBookingID", typeof(int));
            periods.Rows.Add(0, 1);
            ImportFunctions import = new ImportFunctions(null);

            Call(import, "updatePatientActorID", ds, "Booking", "Actor_ID");
            Call(import, "updateBookingID", ds, "Period", "Booking_ID");

            // With no match, Actor_ID keeps its 0.
            Assert.Equal(0, bookings.Rows[0]["Actor_ID"]);
            // The period carries old booking 1 and so takes the new ID 601.
            Assert.Equal(601, periods.Rows[0]["Booking_ID"]);
        }

        [Fact]
        public void Patient_ExportedToAFile_ReadsBackIntoDSData_AndItsImportGoesToTheServer()
        {
            DSData export = FilledExport();
            Call(new ExportFunctions(null), "SetActorCreationType", export);
            string file = Path.GetTempFileName();
            export.WriteXml(file, XmlWriteMode.WriteSchema);

            DSData read = new DSData();
            // IgnoreSchema reads the values into DSData's own columns, so they compare as int,
            // byte and short, just as the export held them.
            read.ReadXml(file, XmlReadMode.IgnoreSchema);
            // The file is removed right after reading; the assertions below use only the loaded
            // data set.
            File.Delete(file);

            DataRow patient = read.Tables["Patient"].Rows[0];
            Assert.Equal(2, read.Tables["Patient"].Rows.Count);
            Assert.Equal(7, patient["ActorID"]);
            Assert.Equal((byte)2, patient["CreationType"]);
            Assert.Equal((short)22150, read.Tables["Journal"].Rows[0]["Kode"]);
            Assert.Equal(3, read.Tables["Journal"].Rows.Count);

            LoginInfo login = new LoginInfo();
            // The address is port 1 on the local machine with a one-second connect timeout, so the
            // test expects the import of the read-back data to end in a SqlException once it tries
            // the server.
            login.ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=Opus;User ID=opus;Password=a;Connect Timeout=1";
            bool importError = false;
            Assert.ThrowsAny<SqlException>(() => new DBManager("7.1", OpusBuild.Norway, login)
                .ImportData(0, "", read, 101, 201, 1, true, true, true, true, false, null, ref importError));
        }
    }
}
