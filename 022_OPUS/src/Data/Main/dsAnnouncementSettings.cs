// Typed DataSet for its callers (032's Announcement/AnnouncementGeneral and Master): the announcement settings of
// a company and its areas, as AnnouncementFetcher.GetAnnouncementSettings selects them.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class dsAnnouncementSettings : DataSet
    {
        /// <summary>
        /// Builds both tables up front, so a new instance already holds AnnouncementSetting and
        /// AnnouncementArea, and the two properties below can find them by name.
        /// </summary>
        public dsAnnouncementSettings()
        {
            // DataSetName is the root element name when the set is written or read as XML, so
            // changing it changes that XML.
            DataSetName = "dsAnnouncementSettings";
            Tables.Add(new AnnouncementSettingDataTable());
            Tables.Add(new AnnouncementAreaDataTable());
        }

        public AnnouncementSettingDataTable AnnouncementSetting
        {
            // The lookup is by table name, and the cast holds because the constructor added this
            // typed class under that name; if TableName changed without this string, the indexer
            // would give null and so would the property.
            get { return (AnnouncementSettingDataTable)Tables["AnnouncementSetting"]; }
        }

        public AnnouncementAreaDataTable AnnouncementArea
        {
            get { return (AnnouncementAreaDataTable)Tables["AnnouncementArea"]; }
        }

        [Serializable]
        public partial class AnnouncementSettingDataTable : TypedTableBase<AnnouncementSettingRow>
        {
            /// <summary>
            /// No primary key, defaults or constraints are set, so duplicate rows are accepted and
            /// every column of a new row starts as DBNull.
            /// </summary>
            public AnnouncementSettingDataTable()
            {
                TableName = "AnnouncementSetting";
                Columns.Add("AnnouncementSettingID", typeof(int));
                Columns.Add("Company_ID", typeof(int));
                Columns.Add("UpdateTypes", typeof(int));
                Columns.Add("NewChildsToEmployee_ID", typeof(int));
            }

            protected override Type GetRowType() { return typeof(AnnouncementSettingRow); }
            protected override DataTable CreateInstance() { return new AnnouncementSettingDataTable(); }
            /// <summary>
            /// NewRow calls this override, which is why rows here come out as
            /// AnnouncementSettingRow; CreateInstance does the same for Clone and Copy, so copies
            /// keep the typed table.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new AnnouncementSettingRow(builder); }
        }

        public partial class AnnouncementSettingRow : DataRow
        {
            internal AnnouncementSettingRow(DataRowBuilder builder) : base(builder) { }

            /// <summary>
            /// Each getter unboxes the stored value to int, so reading a column that still holds
            /// DBNull throws InvalidCastException; test IsNull with the column name first.
            /// </summary>
            public int AnnouncementSettingID { get { return (int)this["AnnouncementSettingID"]; } set { this["AnnouncementSettingID"] = value; } }
            public int Company_ID { get { return (int)this["Company_ID"]; } set { this["Company_ID"] = value; } }
            public int UpdateTypes { get { return (int)this["UpdateTypes"]; } set { this["UpdateTypes"] = value; } }
            public int NewChildsToEmployee_ID { get { return (int)this["NewChildsToEmployee_ID"]; } set { this["NewChildsToEmployee_ID"] = value; } }
        }

        [Serializable]
        public partial class AnnouncementAreaDataTable : TypedTableBase<AnnouncementAreaRow>
        {
            public AnnouncementAreaDataTable()
            {
                TableName = "AnnouncementArea";
                // AnnouncementSetting_ID matches AnnouncementSettingID only by value: no
                // DataRelation or constraint joins the two tables, so callers pair area rows with
                // their setting themselves, and an area row pointing at no setting is accepted.
                Columns.Add("AnnouncementSetting_ID", typeof(int));
                Columns.Add("Area", typeof(string));
                Columns.Add("AreaType", typeof(int));
            }

            protected override Type GetRowType() { return typeof(AnnouncementAreaRow); }
            protected override DataTable CreateInstance() { return new AnnouncementAreaDataTable(); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new AnnouncementAreaRow(builder); }
        }

        public partial class AnnouncementAreaRow : DataRow
        {
            internal AnnouncementAreaRow(DataRowBuilder builder) : base(builder) { }

            public int AnnouncementSetting_ID { get { return (int)this["AnnouncementSetting_ID"]; } set { this["AnnouncementSetting_ID"] = value; } }
            /// <summary>
            /// Area is a string column, yet the cast still throws on DBNull, because DBNull.Value
            /// is not a string.
            /// </summary>
            public string Area { get { return (string)this["Area"]; } set { this["Area"] = value; } }
            public int AreaType { get { return (int)this["AreaType"]; } set { this["AreaType"] = value; } }
        }
    }
}
