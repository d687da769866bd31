// Written for the Libretto and Barn 2011 generators (s8): what both do with the DataSet their caller gathers.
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

        public static XmlDocument Document(DataSet ds)
        {
            XmlDocument doc = new XmlDocument();
            doc.LoadXml(ds.GetXml());
            return doc;
        }

        /// <summary>The number of patients whose journal rows are written.</summary>
        public static int Patients(DataSet ds)
        {
            if (!ds.Tables.Contains("Journal") || !ds.Tables["Journal"].Columns.Contains("PID")) return 0;
            return ds.Tables["Journal"].Rows.Cast<DataRow>().Select(r => r["PID"]).Distinct().Count();
        }
    }
}
