// Typed DataSet for its callers (032 LicenseUI/frmUserSettings, 070 OpusUpdateNewDB/OpusConvert, 009
// MainWebService and 019 Get/SaveApplication, filled by ApplicationFetcher into table Application, saved by
// ApplicationModifier through SaveApplication): the one application row with the columns SelectApplication returns.
// AddApplicationRow takes two more texts after the messenger port; every caller passes them empty and no code names
// their columns, so they are not stored.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class ApplicationDS : DataSet
    {
        /// <summary>
        /// The one table is found by name through the Application accessor, so its TableName must
        /// stay "Application".
        /// </summary>
        public ApplicationDS()
        {
            DataSetName = "ApplicationDS";
            Tables.Add(new ApplicationDataTable());
        }

        public ApplicationDataTable Application
        {
            get { return (ApplicationDataTable)Tables["Application"]; }
        }

        [Serializable]
        public partial class ApplicationDataTable : TypedTableBase<ApplicationRow>
        {
            public ApplicationDataTable()
            {
                TableName = "Application";
                // The columns follow the order of AddApplicationRow's parameters, up to the
                // messenger port.
                Columns.Add("ApplicationID", typeof(int));
                Columns.Add("LicenseProfile", typeof(byte[]));
                Columns.Add("LicenseKey", typeof(string));
                Columns.Add("DBLanguage", typeof(int));
                Columns.Add("DBCulture", typeof(string));
                Columns.Add("DBTest", typeof(bool));
                Columns.Add("LoginSystem", typeof(string));
                Columns.Add("MessengerServerIP", typeof(string));
                // The port is stored as a short, so only values up to 32767 fit.
                Columns.Add("MessengerServerPort", typeof(short));
                // AddApplicationRow never sets TestSystem, so rows added through it keep DBNull
                // here.
                Columns.Add("TestSystem", typeof(bool));
            }

            public ApplicationRow this[int index]
            {
                get { return (ApplicationRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// Each reference argument that is null is stored as DBNull. The int, bool and short
            /// arguments are stored as given, so this method never leaves those columns null. The
            /// row is added before it is returned.
            /// </summary>
            public ApplicationRow AddApplicationRow(int applicationID, byte[] licenseProfile, string licenseKey, int dbLanguage, string dbCulture,
                bool dbTest, string loginSystem, string messengerServerIP, short messengerServerPort, string text1, string text2)
            {
                ApplicationRow row = (ApplicationRow)NewRow();
                row["ApplicationID"] = applicationID;
                // The object cast lets ?? combine the byte array with DBNull.Value.
                row["LicenseProfile"] = (object)licenseProfile ?? DBNull.Value;
                row["LicenseKey"] = (object)licenseKey ?? DBNull.Value;
                row["DBLanguage"] = dbLanguage;
                row["DBCulture"] = (object)dbCulture ?? DBNull.Value;
                row["DBTest"] = dbTest;
                row["LoginSystem"] = (object)loginSystem ?? DBNull.Value;
                row["MessengerServerIP"] = (object)messengerServerIP ?? DBNull.Value;
                row["MessengerServerPort"] = messengerServerPort;
                Rows.Add(row);
                return row;
            }

            protected override DataTable CreateInstance()
            {
                // Clone and Copy call this, so copies stay typed as ApplicationDataTable.
                return new ApplicationDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new ApplicationRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(ApplicationRow);
            }
        }

        public partial class ApplicationRow : DataRow
        {
            /// <summary>
            /// The row has no typed properties, so callers read its columns by name.
            /// </summary>
            internal ApplicationRow(DataRowBuilder builder) : base(builder)
            {
            }
        }
    }
}
