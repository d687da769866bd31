// Typed DataSet: the tables and columns the code reads and writes.
using System;
using System.Data;

namespace OPUS.Data.Dental
{
    [Serializable]
    public partial class PeriodontalDeepestPocket : DataSet
    {
        /// <summary>
        /// The accessors below look the tables up by name, so each constructor's TableName must
        /// stay "Periodontal" and "Tooth".
        /// </summary>
        public PeriodontalDeepestPocket()
        {
            DataSetName = "PeriodontalDeepestPocket";
            Tables.Add(new PeriodontalDataTable());
            Tables.Add(new ToothDataTable());
        }

        public PeriodontalDataTable Periodontal
        {
            // Returns null if no table by that name is in Tables.
            get { return (PeriodontalDataTable)Tables["Periodontal"]; }
        }

        public ToothDataTable Tooth
        {
            get { return (ToothDataTable)Tables["Tooth"]; }
        }

        [Serializable]
        public partial class PeriodontalDataTable : TypedTableBase<PeriodontalRow>
        {
            public PeriodontalDataTable()
            {
                TableName = "Periodontal";
                // No DataRelation or key is declared between the two tables, so nothing checks
                // that a Tooth row's PeriodontalEx_ID matches a Periodontal row.
                Columns.Add("PeriodontalExID", typeof(int));
                Columns.Add("RegDate", typeof(DateTime));
            }

            /// <summary>
            /// Looks a row up by its position and throws when the index is at or beyond Count.
            /// </summary>
            public PeriodontalRow this[int index]
            {
                get { return (PeriodontalRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// NewRow builds the row through NewRowFromBuilder, so the cast holds; the row stays
            /// detached until AddPeriodontalRow adds it.
            /// </summary>
            public PeriodontalRow NewPeriodontalRow()
            {
                return (PeriodontalRow)NewRow();
            }

            public void AddPeriodontalRow(PeriodontalRow row)
            {
                Rows.Add(row);
            }

            public void RemovePeriodontalRow(PeriodontalRow row)
            {
                // Rows.Remove takes the row out at once instead of marking it Deleted, so a later
                // update sees no deletion for it.
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                // DataTable calls this from Clone and Copy, so copies stay typed as
                // PeriodontalDataTable.
                return new PeriodontalDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new PeriodontalRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(PeriodontalRow);
            }
        }

        public partial class PeriodontalRow : DataRow
        {
            internal PeriodontalRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int PeriodontalExID
            {
                // The cast throws on DBNull; the row offers no null check, so the column must be
                // set before it is read.
                get { return (int)this["PeriodontalExID"]; }
                set { this["PeriodontalExID"] = value; }
            }

            public DateTime RegDate
            {
                get { return (DateTime)this["RegDate"]; }
                set { this["RegDate"] = value; }
            }
        }

        [Serializable]
        public partial class ToothDataTable : TypedTableBase<ToothRow>
        {
            public ToothDataTable()
            {
                TableName = "Tooth";
                Columns.Add("PeriodontalEx_ID", typeof(int));
                Columns.Add("ToothNo", typeof(int));
                // Deep and Surface hold short values, and the getters unbox them as short, so the
                // column types and casts must change together.
                Columns.Add("Deep", typeof(short));
                Columns.Add("Surface", typeof(short));
            }

            public ToothRow this[int index]
            {
                get { return (ToothRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public ToothRow NewToothRow()
            {
                // Built through NewRowFromBuilder, so the cast holds; the row is detached until
                // AddToothRow adds it.
                return (ToothRow)NewRow();
            }

            public void AddToothRow(ToothRow row)
            {
                Rows.Add(row);
            }

            public void RemoveToothRow(ToothRow row)
            {
                // Removed at once rather than marked Deleted.
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                // Keeps clones and copies typed as ToothDataTable.
                return new ToothDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new ToothRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(ToothRow);
            }
        }

        public partial class ToothRow : DataRow
        {
            internal ToothRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int PeriodontalEx_ID
            {
                get { return (int)this["PeriodontalEx_ID"]; }
                set { this["PeriodontalEx_ID"] = value; }
            }

            public int ToothNo
            {
                get { return (int)this["ToothNo"]; }
                set { this["ToothNo"] = value; }
            }

            public short Deep
            {
                // Throws on DBNull, as with every getter here.
                get { return (short)this["Deep"]; }
                set { this["Deep"] = value; }
            }

            public short Surface
            {
                get { return (short)this["Surface"]; }
                set { this["Surface"] = value; }
            }
        }
    }
}
