// Typed DataSet: the tables and columns the code reads and writes.
using System;
using System.Data;

namespace OPUS.Data.Scheduler
{
    [Serializable]
    public partial class PlannerDS : DataSet
    {
        /// <summary>
        /// Builds the two typed tables under the names that the Planner and lnkPlannerResource
        /// getters look up. The Employee table is not added here; its getter adds it on first use.
        /// </summary>
        public PlannerDS()
        {
            DataSetName = "PlannerDS";
            Tables.Add(new PlannerDataTable());
            Tables.Add(new lnkPlannerResourceDataTable());
        }

        /// <summary>
        /// Looks the table up by name on each call and casts it. The cast holds while the table
        /// named "Planner" is the PlannerDataTable that the constructor added.
        /// </summary>
        public PlannerDataTable Planner
        {
            get { return (PlannerDataTable)Tables["Planner"]; }
        }

        public lnkPlannerResourceDataTable lnkPlannerResource
        {
            get { return (lnkPlannerResourceDataTable)Tables["lnkPlannerResource"]; }
        }

        // 055's frmBooking and UIScheduler read the planner's employees by ActorID for their pride providers and
        // recall minutes (EmployeeActor's columns). The planner fetch of this version brings no such table, so it is
        // made empty on first use and the callers take their no-row branch.
        public DataTable Employee
        {
            // The check is by name, so a table named "Employee" that is already in the set is
            // returned as it stands, with whatever columns it has. After the first call, every
            // call returns that same table.
            get
            {
                if (!Tables.Contains("Employee"))
                {
                    DataTable employee = Tables.Add("Employee");
                    employee.Columns.Add("ActorID", typeof(int));
                    employee.Columns.Add("Pride1Emp_ID", typeof(int));
                    employee.Columns.Add("Pride2Emp_ID", typeof(int));
                    employee.Columns.Add("RecallMinutes", typeof(int));
                }
                return Tables["Employee"];
            }
        }

        [Serializable]
        public partial class PlannerDataTable : TypedTableBase<PlannerRow>
        {
            /// <summary>
            /// The column types must match the casts in PlannerRow exactly: an int stored where a
            /// short is read throws InvalidCastException on unboxing. No column here has a null
            /// helper, so a DBNull in any of them makes its row getter throw.
            /// </summary>
            public PlannerDataTable()
            {
                TableName = "Planner";
                Columns.Add("PlannerID", typeof(int));
                Columns.Add("TS_Planner", typeof(byte[]));
                Columns.Add("Business_ID", typeof(int));
                Columns.Add("Office_ID", typeof(int));
                Columns.Add("User_ID", typeof(int));
                Columns.Add("PlannerName", typeof(string));
                // TimePeriod and RowHeight are bytes, so each holds 0 to 255.
                Columns.Add("TimePeriod", typeof(byte));
                Columns.Add("RowHeight", typeof(byte));
                // Minutes after midnight, as 070 stores them (@StartTime int; the planner settings seed 420/1020).
                Columns.Add("StartTime", typeof(int));
                Columns.Add("EndTime", typeof(int));
                // The column as 070's planner selects return it (ShowEmpHour); its procedures take it as @ShowEmpHours.
                Columns.Add("ShowEmpHour", typeof(bool));
                Columns.Add("ShowWhenEmpWorks", typeof(bool));
                Columns.Add("ShowEmployeeResource", typeof(byte));
                Columns.Add("ShowWeekDay", typeof(short));
                Columns.Add("Colour", typeof(int));
                Columns.Add("BGColour", typeof(int));
                Columns.Add("Private", typeof(bool));
                Columns.Add("PrideBar", typeof(bool));
                Columns.Add("FontName", typeof(string));
                Columns.Add("FontSize", typeof(short));
                Columns.Add("FontBold", typeof(bool));
                Columns.Add("FontItalic", typeof(bool));
            }

            /// <summary>
            /// Rows[index] throws IndexOutOfRangeException outside 0 to Count - 1. The cast holds
            /// because NewRowFromBuilder makes every row a PlannerRow.
            /// </summary>
            public PlannerRow this[int index]
            {
                get { return (PlannerRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// NewRow goes through NewRowFromBuilder, so this returns a PlannerRow built with this
            /// table's columns. The row stays detached until AddPlannerRow adds it.
            /// </summary>
            public PlannerRow NewPlannerRow()
            {
                return (PlannerRow)NewRow();
            }

            public void AddPlannerRow(PlannerRow row)
            {
                Rows.Add(row);
            }

            public void RemovePlannerRow(PlannerRow row)
            {
                // DataRowCollection.Remove takes the row out of the table entirely. It acts like
                // Delete followed by AcceptChanges, so no Deleted row is left for a later update
                // to send.
                Rows.Remove(row);
            }

            /// <summary>
            /// DataTable.Clone and Copy call this, so a copy of the table is again a
            /// PlannerDataTable with these columns.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new PlannerDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new PlannerRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(PlannerRow);
            }
        }

        public partial class PlannerRow : DataRow
        {
            /// <summary>
            /// Internal, so outside this assembly a PlannerRow is made only through the table's
            /// NewRow path.
            /// </summary>
            internal PlannerRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int PlannerID
            {
                // Unboxes the cell directly: a new row whose PlannerID was never set holds DBNull
                // and throws here.
                get { return (int)this["PlannerID"]; }
                set { this["PlannerID"] = value; }
            }

            public byte[] TS_Planner
            {
                get { return (byte[])this["TS_Planner"]; }
                set { this["TS_Planner"] = value; }
            }

            public int Business_ID
            {
                get { return (int)this["Business_ID"]; }
                set { this["Business_ID"] = value; }
            }

            public int Office_ID
            {
                get { return (int)this["Office_ID"]; }
                set { this["Office_ID"] = value; }
            }

            public int User_ID
            {
                get { return (int)this["User_ID"]; }
                set { this["User_ID"] = value; }
            }

            public string PlannerName
            {
                get { return (string)this["PlannerName"]; }
                set { this["PlannerName"] = value; }
            }

            public byte TimePeriod
            {
                get { return (byte)this["TimePeriod"]; }
                set { this["TimePeriod"] = value; }
            }

            public byte RowHeight
            {
                get { return (byte)this["RowHeight"]; }
                set { this["RowHeight"] = value; }
            }

            /// <summary>
            /// For example, 420 is 420 / 60 = 7 hours after midnight (07:00), and 1020 is 17 hours
            /// (17:00).
            /// </summary>
            public int StartTime
            {
                get { return (int)this["StartTime"]; }
                set { this["StartTime"] = value; }
            }

            public int EndTime
            {
                get { return (int)this["EndTime"]; }
                set { this["EndTime"] = value; }
            }

            /// <summary>
            /// The property is plural but reads the singular column, so renaming either side breaks
            /// this mapping.
            /// </summary>
            public bool ShowEmpHours
            {
                get { return (bool)this["ShowEmpHour"]; }
                set { this["ShowEmpHour"] = value; }
            }

            public bool ShowWhenEmpWorks
            {
                get { return (bool)this["ShowWhenEmpWorks"]; }
                set { this["ShowWhenEmpWorks"] = value; }
            }

            public byte ShowEmployeeResource
            {
                get { return (byte)this["ShowEmployeeResource"]; }
                set { this["ShowEmployeeResource"] = value; }
            }

            public short ShowWeekDay
            {
                get { return (short)this["ShowWeekDay"]; }
                set { this["ShowWeekDay"] = value; }
            }

            public int Colour
            {
                get { return (int)this["Colour"]; }
                set { this["Colour"] = value; }
            }

            public int BGColour
            {
                get { return (int)this["BGColour"]; }
                set { this["BGColour"] = value; }
            }

            public bool Private
            {
                get { return (bool)this["Private"]; }
                set { this["Private"] = value; }
            }

            public bool PrideBar
            {
                get { return (bool)this["PrideBar"]; }
                set { this["PrideBar"] = value; }
            }

            public string FontName
            {
                get { return (string)this["FontName"]; }
                set { this["FontName"] = value; }
            }

            public short FontSize
            {
                get { return (short)this["FontSize"]; }
                set { this["FontSize"] = value; }
            }

            public bool FontBold
            {
                get { return (bool)this["FontBold"]; }
                set { this["FontBold"] = value; }
            }

            public bool FontItalic
            {
                get { return (bool)this["FontItalic"]; }
                set { this["FontItalic"] = value; }
            }

            // 055's UIScheduler reads the planner's resources: the lnkPlannerResource rows of this planner.
            public lnkPlannerResourceRow[] GetlnkPlannerResourceRows()
            {
                // The row's table must sit in a PlannerDS; the cast of Table.DataSet depends on
                // it. The filter is built from this row's own ID: with PlannerID 5 it is
                // "Planner_ID = 5", and a planner with no link rows gets an empty array. PlannerID
                // throws first if it is DBNull.
                DataRow[] rows = ((PlannerDS)Table.DataSet).lnkPlannerResource.Select("Planner_ID = " + PlannerID);
                lnkPlannerResourceRow[] result = new lnkPlannerResourceRow[rows.Length];
                // Select returns plain DataRow references. Each cast holds because
                // lnkPlannerResourceDataTable creates only lnkPlannerResourceRow objects.
                for (int i = 0; i < rows.Length; i++)
                    result[i] = (lnkPlannerResourceRow)rows[i];
                return result;
            }
        }

        [Serializable]
        public partial class lnkPlannerResourceDataTable : TypedTableBase<lnkPlannerResourceRow>
        {
            /// <summary>
            /// Planner_ID is the column that GetlnkPlannerResourceRows filters on. It is a plain
            /// int column with no relation or constraint, so nothing ties a link row to an existing
            /// Planner row.
            /// </summary>
            public lnkPlannerResourceDataTable()
            {
                TableName = "lnkPlannerResource";
                Columns.Add("Planner_ID", typeof(int));
                Columns.Add("Resource_ID", typeof(int));
                // Priority is decimal, so the getter throws unless the stored value is a decimal;
                // a double or int put in here fails the cast.
                Columns.Add("Priority", typeof(decimal));
                Columns.Add("ResourceName", typeof(string));
                Columns.Add("Description", typeof(string));
            }

            /// <summary>
            /// Like the Planner indexer, this throws outside 0 to Count - 1.
            /// </summary>
            public lnkPlannerResourceRow this[int index]
            {
                get { return (lnkPlannerResourceRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// The row is detached and every cell holds DBNull until it is set. Reading any
            /// property except through IsDescriptionNull throws until then.
            /// </summary>
            public lnkPlannerResourceRow NewlnkPlannerResourceRow()
            {
                return (lnkPlannerResourceRow)NewRow();
            }

            public void AddlnkPlannerResourceRow(lnkPlannerResourceRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// As with RemovePlannerRow, the row leaves the table with no Deleted state kept.
            /// </summary>
            public void RemovelnkPlannerResourceRow(lnkPlannerResourceRow row)
            {
                Rows.Remove(row);
            }

            /// <summary>
            /// Lets Clone and Copy produce this typed table, so GetlnkPlannerResourceRows can still
            /// cast rows from a copied set.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new lnkPlannerResourceDataTable();
            }

            /// <summary>
            /// Every new row of this table is a lnkPlannerResourceRow, which is what the indexer's
            /// and GetlnkPlannerResourceRows' casts depend on.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new lnkPlannerResourceRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(lnkPlannerResourceRow);
            }
        }

        public partial class lnkPlannerResourceRow : DataRow
        {
            internal lnkPlannerResourceRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int Planner_ID
            {
                get { return (int)this["Planner_ID"]; }
                set { this["Planner_ID"] = value; }
            }

            public int Resource_ID
            {
                get { return (int)this["Resource_ID"]; }
                set { this["Resource_ID"] = value; }
            }

            public decimal Priority
            {
                get { return (decimal)this["Priority"]; }
                set { this["Priority"] = value; }
            }

            public string ResourceName
            {
                get { return (string)this["ResourceName"]; }
                set { this["ResourceName"] = value; }
            }

            public string Description
            {
                // Throws InvalidCastException when the cell holds DBNull; callers check
                // IsDescriptionNull first.
                get { return (string)this["Description"]; }
                set { this["Description"] = value; }
            }

            /// <summary>
            /// Description is the only column of either table with null helpers, so it is the only
            /// one where a stored DBNull can be read without an exception.
            /// </summary>
            public bool IsDescriptionNull()
            {
                return IsNull("Description");
            }

            /// <summary>
            /// Writes DBNull.Value rather than null, the value that IsNull recognises.
            /// </summary>
            public void SetDescriptionNull()
            {
                this["Description"] = DBNull.Value;
            }
        }
    }
}
