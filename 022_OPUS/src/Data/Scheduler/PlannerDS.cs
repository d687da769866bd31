// Typed DataSet written from its callers: the tables and columns the code reads and writes.
using System;
using System.Data;

namespace OPUS.Data.Scheduler
{
    [Serializable]
    public partial class PlannerDS : DataSet
    {
        public PlannerDS()
        {
            DataSetName = "PlannerDS";
            Tables.Add(new PlannerDataTable());
            Tables.Add(new lnkPlannerResourceDataTable());
        }

        public PlannerDataTable Planner
        {
            get { return (PlannerDataTable)Tables["Planner"]; }
        }

        public lnkPlannerResourceDataTable lnkPlannerResource
        {
            get { return (lnkPlannerResourceDataTable)Tables["lnkPlannerResource"]; }
        }

        [Serializable]
        public partial class PlannerDataTable : TypedTableBase<PlannerRow>
        {
            public PlannerDataTable()
            {
                TableName = "Planner";
                Columns.Add("PlannerID", typeof(int));
                Columns.Add("Name", typeof(string));
                Columns.Add("TimePeriod", typeof(int));
                Columns.Add("RowHeight", typeof(int));
                Columns.Add("StartTime", typeof(DateTime));
                Columns.Add("EndTime", typeof(DateTime));
            }

            public PlannerRow this[int index]
            {
                get { return (PlannerRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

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
                Rows.Remove(row);
            }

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
            internal PlannerRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int PlannerID
            {
                get { return (int)this["PlannerID"]; }
                set { this["PlannerID"] = value; }
            }

            public string Name
            {
                get { return (string)this["Name"]; }
                set { this["Name"] = value; }
            }

            public int TimePeriod
            {
                get { return (int)this["TimePeriod"]; }
                set { this["TimePeriod"] = value; }
            }

            public int RowHeight
            {
                get { return (int)this["RowHeight"]; }
                set { this["RowHeight"] = value; }
            }

            public DateTime StartTime
            {
                get { return (DateTime)this["StartTime"]; }
                set { this["StartTime"] = value; }
            }

            public DateTime EndTime
            {
                get { return (DateTime)this["EndTime"]; }
                set { this["EndTime"] = value; }
            }
        }

        [Serializable]
        public partial class lnkPlannerResourceDataTable : TypedTableBase<lnkPlannerResourceRow>
        {
            public lnkPlannerResourceDataTable()
            {
                TableName = "lnkPlannerResource";
                Columns.Add("Planner_ID", typeof(int));
                Columns.Add("Resource_ID", typeof(int));
                Columns.Add("Priority", typeof(decimal));
                Columns.Add("ResourceName", typeof(string));
                Columns.Add("Description", typeof(string));
            }

            public lnkPlannerResourceRow this[int index]
            {
                get { return (lnkPlannerResourceRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public lnkPlannerResourceRow NewlnkPlannerResourceRow()
            {
                return (lnkPlannerResourceRow)NewRow();
            }

            public void AddlnkPlannerResourceRow(lnkPlannerResourceRow row)
            {
                Rows.Add(row);
            }

            public void RemovelnkPlannerResourceRow(lnkPlannerResourceRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new lnkPlannerResourceDataTable();
            }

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
                get { return (string)this["Description"]; }
                set { this["Description"] = value; }
            }

            public bool IsDescriptionNull()
            {
                return IsNull("Description");
            }

            public void SetDescriptionNull()
            {
                this["Description"] = DBNull.Value;
            }
        }
    }
}
