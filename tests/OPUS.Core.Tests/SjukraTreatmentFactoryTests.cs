/*
 * Checks that SjukraTreatmentFactory.CreateTreatmentInstance builds a treatment from a claim row
 * that names a jaw but no tooth. TreatmentOnJaw builds a one-row table with the columns the
 * factory reads, and the test feeds it two such rows that differ only in Kode and Surface.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra;
using Xunit;

namespace OPUS.Core.Tests
{
    public class SjukraTreatmentFactoryTests
    {
        /// <summary>
        /// Rows.Add takes values by column position, so the value list must follow the order in
        /// which the columns are added: PatientClass and ToothNumber are DBNull, Jaw is 1, all five
        /// ToothSurface flags are false, and only Kode and Surface come from the caller.
        /// </summary>
        private static DataRow TreatmentOnJaw(object kode, object surface)
        {
            var t = new DataTable("IsClaimMessageTreatments");
            t.Columns.Add("RecordId", typeof(int));
            foreach (var c in new[] { "PatientSsn", "TreaterSsn", "TreatmentCode", "InternalCode" })
                t.Columns.Add(c, typeof(string));
            foreach (var c in new[] { "RequestedCompensation", "SjukraReferencePrice", "TreatmentPrice" })
                t.Columns.Add(c, typeof(double));
            foreach (var c in new[] { "PatientClass", "ToothNumber", "Jaw", "Kode", "CodeX" })
                t.Columns.Add(c, typeof(short));
            for (int i = 1; i <= 5; i++)
                t.Columns.Add("ToothSurface" + i, typeof(bool));
            foreach (var c in new[] { "Surface", "JrOrg_ID", "JrRestored_ID" })
                t.Columns.Add(c, typeof(int));
            t.Columns.Add("TreatmentDate", typeof(DateTime));
            return t.Rows.Add(7, "010110-2340", "120389-4569", "201", "201", 9000.0, 8000.0, 9000.0,
                DBNull.Value, DBNull.Value, (short)1, kode, (short)1, false, false, false, false, false,
                surface, DBNull.Value, DBNull.Value, new DateTime(2024, 3, 5));
        }

        // A treatment of the upper jaw (no tooth number) is built both without a Kode and on a root surface.
        [Fact]
        public void JawTreatmentWithoutKodeOrOnARootSurfaceIsBuilt()
        {
            var withoutKode = SjukraTreatmentFactory.CreateTreatmentInstance(TreatmentOnJaw(DBNull.Value, DBNull.Value), "0");
            // With ToothNumber DBNull and Jaw 1, the factory is expected to report tooth number
            // "01" and a count of 1.
            Assert.Equal("01", withoutKode.ToothNumber);
            Assert.Equal(1, withoutKode.Count);

            // 4096 | 1024 makes one int, 5120, and the factory is expected to turn that combined
            // Surface into the letters "RDB".
            var rootSurface = SjukraTreatmentFactory.CreateTreatmentInstance(TreatmentOnJaw((short)201, 4096 | 1024), "0");
            Assert.Equal("RDB", rootSurface.ToothSurface);
        }
    }
}
