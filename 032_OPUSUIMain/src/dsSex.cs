// Typed DataSet of the sexes the actor card offers (MainActorBaseUI.InitializeDataSetSex, frmMainActorBase's cboSex
// with ValueMember "ID" and DisplayMember "Name").
using System;
using System.Data;

namespace OPUS.UI.Main
{
    [Serializable]
    public partial class dsSex : DataSet
    {
        public dsSex()
        {
            DataSetName = "dsSex";
            Tables.Add(new SexDataTable());
        }

        public SexDataTable Sex
        {
            // The cast works because the constructor added a SexDataTable named "Sex".
            get { return (SexDataTable)Tables["Sex"]; }
        }

        [Serializable]
        public partial class SexDataTable : TypedTableBase<SexRow>
        {
            public SexDataTable()
            {
                TableName = "Sex";
                Columns.Add("ID", typeof(short));
                Columns.Add("Name", typeof(string));
            }

            public SexRow AddSexRow(short ID, string Name)
            {
                SexRow row = (SexRow)NewRow();
                // The ItemArray order must match the column order set in SexDataTable's
                // constructor: ID first, then Name.
                row.ItemArray = new object[] { ID, Name };
                Rows.Add(row);
                return row;
            }

            protected override DataTable CreateInstance()
            {
                // Clone and Copy create tables through this override, so a copied table stays a
                // SexDataTable.
                return new SexDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                // NewRow builds its rows here, which is why the cast to SexRow in AddSexRow
                // succeeds.
                return new SexRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(SexRow);
            }
        }

        public partial class SexRow : DataRow
        {
            internal SexRow(DataRowBuilder builder) : base(builder)
            {
            }
        }
    }
}
