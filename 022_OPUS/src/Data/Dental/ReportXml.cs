// Written for the Libretto and Barn 2011 generators: what both do with the DataSet their caller gathers.
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Xml;

namespace OPUS.Data.Dental
{
    internal static class ReportXml
    {
        /// <summary>The rows in the schema's tables and columns when a schema is embedded; otherwise as gathered.</summary>
        public static DataSet Shape(Stream xmlSchema, DataSet ds)
        {
            if (xmlSchema == null) return ds;
            DataSet shaped = new DataSet();
            shaped.ReadXmlSchema(xmlSchema);
            shaped.EnforceConstraints = false;
            shaped.Merge(ds, false, MissingSchemaAction.Ignore);
            return shaped;
        }

        /// <summary>The journal rows dated within the period (no period set: all of them).</summary>
        public static DataSet InPeriod(DataSet ds, DateTime start, DateTime end)
        {
            DataSet copy = ds.Copy();
            DataTable journal = copy.Tables.Contains("Journal") ? copy.Tables["Journal"] : null;
            if (journal == null || !journal.Columns.Contains("Dato") || start == DateTime.MinValue || end == DateTime.MinValue) return copy;
            foreach (DataRow r in journal.Rows.Cast<DataRow>().ToList())
                if (r["Dato"] != DBNull.Value && (Convert.ToDateTime(r["Dato"]).Date < start.Date || Convert.ToDateTime(r["Dato"]).Date > end.Date))
                    r.Delete();
            copy.AcceptChanges();
            return copy;
        }

        /// <summary>The tables' rows with the columns the callers name: a statistics grid's other columns carry only their
        /// position (007's frmRptTHD renames those it reports), so they are left out.</summary>
        public static XmlDocument Document(DataSet ds)
        {
            DataSet named = ds.Copy();
            int position;
            foreach (DataTable table in named.Tables)
                foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(c => int.TryParse(c.ColumnName, out position)).ToList())
                    if (table.Columns.CanRemove(column)) table.Columns.Remove(column);
            XmlDocument doc = new XmlDocument();
            doc.LoadXml(named.GetXml());
            return doc;
        }

        /// <summary>The number of patients whose journal rows are written.</summary>
        public static int Patients(DataSet ds)
        {
            if (!ds.Tables.Contains("Journal")) return 0;
            // the record rows of 022's GetPatientRecordsForLibrettoExport name the patient PatientId
            string column = ds.Tables["Journal"].Columns.Contains("PID") ? "PID" : "PatientId";
            if (!ds.Tables["Journal"].Columns.Contains(column)) return 0;
            return ds.Tables["Journal"].Rows.Cast<DataRow>().Select(r => r[column]).Distinct().Count();
        }
    }
}
