// Typed DataSet for its callers (Internal Facade.UpdateDynamicAndGenerateXml, LicenseProfileXmlModifier):
// the snapshot table LicenseProfileXMLInt with the columns the modifier's parameters name.
using System;
using System.Data;

namespace OPUS.DataAccess.Internal
{
    [Serializable]
    public class LicenseProfileXmlDS : DataSet
    {
        /// <summary>
        /// Adds the one table the typed property below looks up by name, so that property only
        /// works on a set built by this constructor.
        /// </summary>
        public LicenseProfileXmlDS()
        {
            DataSetName = "LicenseProfileXmlDS";
            Tables.Add(new LicenseProfileXMLIntDataTable());
        }

        public LicenseProfileXMLIntDataTable LicenseProfileXMLInt
        {
            // The cast holds because the constructor added this table type under the same name
            // passed to the table's base constructor.
            get { return (LicenseProfileXMLIntDataTable)Tables["LicenseProfileXMLInt"]; }
        }

        [Serializable]
        public class LicenseProfileXMLIntDataTable : DataTable
        {
            public LicenseProfileXMLIntDataTable() : base("LicenseProfileXMLInt")
            {
                DataColumn id = Columns.Add("LicenseProfileXMLIntID", typeof(int));
                id.AutoIncrement = true;
                // Seed and step of -1 give new rows the ids -1, -2, -3 and so on, in the order
                // they are added.
                id.AutoIncrementSeed = -1;
                id.AutoIncrementStep = -1;
                Columns.Add("LicenseProfileInt_ID", typeof(int));
                Columns.Add("User_ID", typeof(int));
                Columns.Add("CreationDate", typeof(DateTime));
                Columns.Add("Notes", typeof(string));
                Columns.Add("XMLLicenseProfile", typeof(string));
                // Making the id the primary key makes the table reject a duplicate id.
                PrimaryKey = new[] { id };
            }

            public DataRow AddLicenseProfileXMLIntRow(int licenseProfileInt_ID, int user_ID, DateTime creationDate, string notes, string xmlLicenseProfile)
            {
                DataRow row = NewRow();
                row["LicenseProfileInt_ID"] = licenseProfileInt_ID;
                row["User_ID"] = user_ID;
                row["CreationDate"] = creationDate;
                // A null note or profile text is stored as DBNull.
                row["Notes"] = (object)notes ?? DBNull.Value;
                row["XMLLicenseProfile"] = (object)xmlLicenseProfile ?? DBNull.Value;
                // Adding the row gives it the next negative id, which the caller can read from the
                // returned row.
                Rows.Add(row);
                return row;
            }
        }
    }
}
