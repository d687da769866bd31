/*
 * Shows patient counts for a chosen year in a grid, month by month, per business and per category,
 * and can export the grid to Excel. At start-up the window loads one shared DataSet of category
 * groups, categories (actor groups) and the links between them, and adds synthetic rows with
 * negative IDs for the total, new and quitted rows. Pressing the fetch button rebuilds Data. For
 * each chosen business, FillTotals adds three total rows, and GetDataBusinessGroup adds one row
 * per linked category for each chosen group. Each row keeps the DataSet returned by its own query,
 * and PatientCategoryStatisticsRow reads its names and amounts by scanning those DataSets whenever
 * the grid asks. The year combo must have a selection before any query runs, because every
 * parameter list reads it.
 */
using Microsoft.Win32;
using OPUS.UI.General;
using Rallavik.UI.Wpf.Base;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows;
using System.ComponentModel;
using System.Windows.Controls;
using OPUS.BusinessLogic.DA;
using System.Data.SqlClient;
using System.Data;
using System.Text;
using OPUS.Data.Main;
using OPUS.Global;
using Syncfusion.Windows.Controls.Grid.Converter;



namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmPatientCategoryStatistics.xaml
    /// </summary>
    public partial class frmPatientCategoryStatistics : Base.frmBase
    {
        // This DataSet will contain all groups, there membership and their members
        private DataSet groupDS { get; set; }
        /// <summary>
        /// Rebuilt on each fetch and bound to the grid. Rows are appended business by business: the
        /// three total rows first, then the rows for each group.
        /// </summary>
        public ObservableCollection<PatientCategoryStatisticsRow> Data { get; set; }

        /// <summary>
        /// Synthetic IDs that are spliced into the SQL texts and matched back by the rows.
        /// TotalGroup marks the total row in the CategoryGroup table. TotalCategory, NewCategory
        /// and OldCategory mark the three total rows in the ActorGroup table. TotalGroup and
        /// TotalCategory can both be -1 because they are looked up in different tables.
        /// </summary>
        int TotalGroup = -1;
        int TotalCategory = -1;
        int NewCategory = -2;
        int OldCategory = -3;

        public frmPatientCategoryStatistics()
        {
            InitializeComponent();
            // Loads the business choices, then selects the entry with ID -1. GetData treats that
            // entry as the whole database plus every single business.
            LoadBusinessCboItemOpus(cboBusiness, true, true, true, false, -1);
            cboBusiness.SelectedValue = BaseHelper.GlobalCboItemIDs.All;
            SelectAllBusiness();

            // Runs the group query once. groupDS is kept for the window's lifetime and shared by
            // every row, so groups added to the database later are not seen until the window is
            // opened again.
            FillGroups();

            // Selecting a year here lets GetParameters read one. With no selection, its cast
            // yields null and reading ID throws.
            FillCboYear();

        }
        /// <summary>
        /// Fill Year ComboBox with 10 latest years
        /// </summary>
        private void FillCboYear()
        {
            int year = DateTime.Now.Year;
            // Adds the current year and the nine before it, newest first. Each item's ID is the
            // year itself, which GetParameters turns into a date range.
            while (year > DateTime.Now.Year - 10)
            {
                cboYear.Items.Add(new CboItemOpus(year, year.ToString()));
                year--;
            }
            cboYear.SelectedIndex = 0;
        }

        /// <summary>
        /// Select All in Business ComboBox
        /// </summary>
        private void SelectAllBusiness()
        {
            foreach (object item in cboBusiness.Items)
            {
                CboItemOpus cbi = item as CboItemOpus;
                // Selects by matching ID -1 rather than by value. If several items had that ID,
                // the last one would stay selected.
                if (cbi != null && cbi.ID == -1)
                {
                    cboBusiness.SelectedItem = item;
                }
            }
        }
        /// <summary>
        /// Collects and fills the groups into the ListBox
        /// </summary>
        private void FillGroups()
        {
            GetGroupData();

            List<CboItemOpus> groupCollection = new List<CboItemOpus>();

            foreach (DataRow row in groupDS.Tables["CategoryGroup"].Rows)
            {
                // Skips the synthetic total row (ID -1) and any other non-positive ID, so only
                // real groups can be chosen in the list.
                if ((int)row["CategoryGroupID"] > 0)
                {
                    groupCollection.Add(new CboItemOpus((int)row["CategoryGroupID"], row["Name"].ToString()));
                }
            }
            lstGroups.ItemsSource = groupCollection;
            // DisplayedName is the text part of each CboItemOpus; the ID is what GetDataBusiness
            // reads back from the selection.
            lstGroups.DisplayMemberPath = "DisplayedName";
        }

        /// <summary>
        /// Gets all data regarding names of groups and memberships
        /// </summary>
        private void GetGroupData()
        {

            StringBuilder sqlStr = new StringBuilder();

            // One batch of three statements gives three result sets, which are named in order
            // below. This first one returns the category groups plus one extra row with ID
            // TotalGroup. Because the synthetic SELECT reads from CategoryGroup, it yields that
            // row only when the table has rows, and UNION collapses the repeats to a single row.
            sqlStr.Append("(SELECT " + TotalGroup + "       AS CategoryGroupID, \n");
            sqlStr.Append("        '" + Properties.Resources.frmPatientCategoryStatistics_TotalGroup + "' AS Name \n");
            sqlStr.Append(" FROM   CategoryGroup) \n");
            sqlStr.Append("UNION \n");
            sqlStr.Append("(SELECT CategoryGroupID, \n");
            sqlStr.Append("        Name \n");
            sqlStr.Append(" FROM   CategoryGroup) \n");
            sqlStr.Append("ORDER  BY Name;");
            sqlStr.Append(" \n");
            // The second statement does the same for categories, with three synthetic rows
            // (TotalCategory, NewCategory, OldCategory). These rows give the total, new and
            // quitted rows their names.
            sqlStr.Append("(SELECT " + TotalCategory + "              AS ActorGroupID, \n");
            sqlStr.Append("        '" + Properties.Resources.frmPatientCategoryStatistics_TotalCategory + "' AS GroupName \n");
            sqlStr.Append(" FROM   ActorGroup) \n");
            sqlStr.Append("UNION \n");
            sqlStr.Append("(SELECT " + NewCategory + "            AS ActorGroupID, \n");
            sqlStr.Append("        '" + Properties.Resources.frmPatientCategoryStatistics_NewCategory + "' AS GroupName \n");
            sqlStr.Append(" FROM   ActorGroup) \n");
            sqlStr.Append("UNION \n");
            sqlStr.Append("(SELECT " + OldCategory + "           AS ActorGroupID, \n");
            sqlStr.Append("        '" + Properties.Resources.frmPatientCategoryStatistics_OldCategory + "' AS GroupName \n");
            sqlStr.Append(" FROM   ActorGroup) \n");
            sqlStr.Append("UNION \n");
            sqlStr.Append("(SELECT ActorGroupID, \n");
            sqlStr.Append("        GroupName \n");
            sqlStr.Append(" FROM   ActorGroup) \n");
            sqlStr.Append("ORDER  BY GroupName;");
            sqlStr.Append(" \n");
            // The third statement returns the link table that says which categories belong to
            // which group. GetDataBusinessGroup walks it to decide which rows to add.
            sqlStr.Append("SELECT * \n");
            sqlStr.Append("FROM   lnkActorCategoryGroup");

            groupDS = DatabaseFactory.ExecuteDataSet(sqlStr.ToString());

            // The names depend on the statement order above. FillGroups and the row properties
            // look the tables up by these names.
            groupDS.Tables[0].TableName = "CategoryGroup";
            groupDS.Tables[1].TableName = "ActorGroup";
            groupDS.Tables[2].TableName = "lnkActorCategoryGroup";
        }

        private void cmdClose_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void cmdGetData_Click(object sender, RoutedEventArgs e)
        {
            GetData();
        }

        /// <summary>
        /// Gets data from database depending on selected conditions
        /// </summary>
        private void GetData()
        {
            // A fresh collection each time, so a second fetch replaces the previous result instead
            // of extending it.
            Data = new ObservableCollection<PatientCategoryStatisticsRow>();

            gridData.ItemsSource = Data;
            RefreshView();

            CboItemOpus cbi = cboBusiness.SelectedValue as CboItemOpus;

            if (cbi != null)
            {
                // With ID -1 (all), it first adds rows for the whole database under business id 0
                // with no business filter. It then repeats for every business in the combo that
                // has a positive ID.
                if(cbi.ID == -1)
                {
                    GetDataBusiness(0, true);
                    foreach(object item in cboBusiness.Items)
                    {
                        CboItemOpus accessItem = item as CboItemOpus;
                        if(accessItem != null)
                        {
                            if(accessItem.ID > 0)
                            {
                                GetDataBusiness(accessItem.ID, false);

                                RefreshView();
                            }
                        }
                    }
                }
                else
                {
                    int businessID = cbi.ID;

                    // ID -2 stands for the active business and is replaced by that business's
                    // actor ID before querying.
                    if(businessID == -2)
                    {
                        businessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
                    }
                
                    GetDataBusiness(businessID, false);

                    RefreshView();
                    

                }

            }

            // Expands the grid's groups so every row is visible after the fetch.
            gridData.Model.Table.ExpandAllGroups();
        }
        /// <summary>
        /// Refresh filter and sorting of data presentation
        /// </summary>
        private void RefreshView()
        {
            // Rebinds if no source is set, then re-applies the grid's filtering and sorting to the
            // rows added so far.
            if (gridData.ItemsSource == null)
                gridData.ItemsSource = Data;
            gridData.Model.View.Refresh();
        }

        /// <summary>
        /// Fills Data with data where BusinessID is available
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="all"></param>
        private void GetDataBusiness(int businessID, bool all)
        {
            // A business with no active patients is skipped entirely, including its totals.
            // Business 0 always passes.
            if(BusinessHasActivePatients(businessID))
            {
                FillTotals(businessID, all);
                // Selected groups limit the output. With none selected, every group in the list is
                // queried.
                if(lstGroups.SelectedItems.Count > 0)
                {
                    foreach (object selectedItems in lstGroups.SelectedItems)
                    {
                        CboItemOpus item = selectedItems as CboItemOpus;
                        if(item != null)
                        {
                            GetDataBusinessGroup(businessID, item.ID, all);
                        }


                    }
                }
                else
                {
                    foreach (object listItem in lstGroups.Items)
                    {
                        CboItemOpus item = listItem as CboItemOpus;
                        if(item != null)
                        {
                            GetDataBusinessGroup(businessID, item.ID, all);
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Checks if there is any active patients in the database
        /// </summary>
        /// <param name="businessID"></param>
        /// <returns></returns>
        private bool BusinessHasActivePatients(int businessID)
        {
            // Zero means the whole database, so no count is needed.
            if (businessID == 0)
                return true;
            string sql = "Select COUNT(*) FROM Patient WHERE Active = 1 AND RespBusiness_ID = @BusinessID";

            // GetParameters also reads the selected year, so a year must be selected even for this
            // count.
            List<SqlParameter> sqlParams = GetParameters(businessID, TotalGroup);

            int count = DatabaseFactory.ExecuteScalar(sql, null, sqlParams);

            if (count > 0)
                return true;
            return false;
        }

        /// <summary>
        /// Fills date with total data in the selected years (For All or For Business selected)
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="all"></param>
        private void FillTotals(int businessID, bool all)
        {
            // Total data
            StringBuilder sqlTotalGroup = new StringBuilder();

            // The SQL builders take a flag that means "filter by business". So all = true, the
            // whole-database pass, drops the RespBusiness_ID condition.
            sqlTotalGroup.Append(GetSqlStringTotal(!all));
            List<SqlParameter> sqlParams = GetParameters(businessID, TotalGroup);

            DataSet amountDS = GetDataSet(sqlTotalGroup.ToString(), sqlParams);

            // Each of the three rows gets its own result DataSet and is tagged with GroupID
            // TotalGroup, so its GroupName comes from the synthetic total group row.
            Data.Add(new PatientCategoryStatisticsRow(businessID, TotalGroup, TotalCategory, groupDS, amountDS));

            // New data
            StringBuilder sqlNewGroup = new StringBuilder();
            sqlNewGroup.Append(GetSqlStringNew(!all));

            sqlParams = GetParameters(businessID, TotalGroup);
            amountDS = GetDataSet(sqlNewGroup.ToString(), sqlParams);
            Data.Add(new PatientCategoryStatisticsRow(businessID, TotalGroup, NewCategory, groupDS, amountDS));

            // Quitted Data
            StringBuilder sqlQuittedGroup = new StringBuilder();
            sqlQuittedGroup.Append(GetSqlStringQuitted(!all));

            sqlParams = GetParameters(businessID, TotalGroup);
            amountDS = GetDataSet(sqlQuittedGroup.ToString(), sqlParams);
            Data.Add(new PatientCategoryStatisticsRow(businessID, TotalGroup, OldCategory, groupDS, amountDS));
        }
        /// <summary>
        /// Fills Data with data depending on business and groups
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="groupID"></param>
        /// <param name="all"></param>
        private void GetDataBusinessGroup(int businessID, int groupID, bool all)
        {
            // One query per group returns counts for all categories in that group. Rows are then
            // created from the link table.
            string strSql = GetSqlStringBusinessGroup(!all);

            List<SqlParameter> sqlParams = GetParameters(businessID, groupID);

            DataSet amountDS = GetDataSet(strSql, sqlParams);

            // Adds one row per category linked to this group, and all of them share amountDS. A
            // linked category with no matching count shows 0. A category linked to the group twice
            // appears twice.
            foreach (DataRow row in groupDS.Tables["lnkActorCategoryGroup"].Rows)
            {
                if ((int)row["CategoryGroup_ID"] == groupID)
                    Data.Add(new PatientCategoryStatisticsRow(businessID, groupID, (int)row["ActorGroup_ID"], groupDS, amountDS));
            }
        }
        /// <summary>
        /// Runs the command and names the tables of the result
        /// </summary>
        /// <param name="command"></param>
        /// <param name="parameters"></param>
        /// <returns></returns>
        private static DataSet GetDataSet(string command, List<SqlParameter> parameters)
        {
            // Every SQL builder returns two statements: a total per category, and a count per
            // category and month. The table names given here are what the row properties search
            // for.
            DataSet amountDS = DatabaseFactory.ExecuteDataSet(command, null, parameters);

            // Total data
            amountDS.Tables[0].TableName = "CategoryAmounts";

            // Total, by Month
            amountDS.Tables[1].TableName = "MonthAmounts";

            return amountDS;
        }
        /// <summary>
        /// Gets parameters needed for the SQL string
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="groupID"></param>
        /// <returns></returns>
        private List<SqlParameter> GetParameters(int businessID, int groupID)
        {
            List<SqlParameter> sqlParams = new List<SqlParameter>
            {
                new SqlParameter("@BusinessID", businessID),
                new SqlParameter("@GroupID", groupID)
            };

            // The year item's ID is the year. For a selected year Y, @Start is 1 January of Y and
            // @End is 1 January of Y+1.
            int sqlYear = ((CboItemOpus)cboYear.SelectedItem).ID;

            sqlParams.Add(new SqlParameter("@Start", new DateTime(sqlYear, 1, 1)));
            sqlParams.Add(new SqlParameter("@End", new DateTime(sqlYear + 1, 1, 1)));

            return sqlParams;
        }

        //-----SQL STRINGS-------------------------------------------------
        private string GetSqlStringTotal(bool business = true)
        {
            StringBuilder mySqlStr = new StringBuilder();

            // The first result set counts patients on the register at the end of the year:
            // registered before @End, with a leaving date not before @End. COALESCE takes the
            // first non-null of RegMoved, RegQuitted and RegDeceased. When all three are null it
            // falls back to ten years after @End, so a patient who never left is counted.
            mySqlStr.Append("SELECT Count(*) AS Amount, \n");
            mySqlStr.Append("       " + TotalCategory + "       AS ActorGroup_ID \n");
            mySqlStr.Append("FROM   Patient \n");
            mySqlStr.Append("WHERE  NOT COALESCE(RegMoved, RegQuitted, RegDeceased, Dateadd(YEAR, 10, @End)) < @End");
            mySqlStr.Append("       AND RegDate < @End " );
            if (business)
                mySqlStr.Append("       AND RespBusiness_ID = @BusinessID \n");


            // This separator ends the first statement, so the monthly query comes back as a second
            // result set.
            mySqlStr.Append(" \n");

            // Twelve SELECTs joined by UNION, one per month. Each row differs by MonthID, so UNION
            // keeps all twelve.
            for (int i = 1; i <= 12; i++)
            {
                if (i > 1)
                    mySqlStr.Append("UNION \n");

                mySqlStr.Append("SELECT Count(*) AS Amount, \n");
                mySqlStr.Append("       " + TotalCategory + "       AS ActorGroup_ID, \n");
                mySqlStr.Append("       " + i + " AS MonthID \n");
                mySqlStr.Append("FROM   Patient \n");
                // For month i the cut-off is @Start plus i months. For i = 3 that is the first day
                // of April in the selected year: a patient is counted if registered before it and
                // not gone before it.
                mySqlStr.Append("WHERE  NOT COALESCE(RegMoved, RegQuitted, RegDeceased, Dateadd(YEAR, 10, @Start)) < Dateadd(MONTH, " + i + ", @Start) \n");

                // The GETDATE() test makes months that have not yet begun count 0. Count(*) still
                // returns a row for those months.
                mySqlStr.Append("       AND RegDate < Dateadd(MONTH, " + i + ", @Start) AND GETDATE() > Dateadd(MONTH, " + (i - 1) + ", @Start) ");

                if (business)
                    mySqlStr.Append("       AND RespBusiness_ID = @BusinessID \n");

            }

            return mySqlStr.ToString();
        }

        private string GetSqlStringNew(bool business = true)
        {
            StringBuilder mySqlStr = new StringBuilder();

            // Counts patients whose RegDate falls inside the year, first in total and then grouped
            // by month. A month with no registrations returns no row, and GetMonthAmount reports 0
            // for it.
            mySqlStr.Append("SELECT Count(*)                 AS Amount, \n");
            mySqlStr.Append("       " + NewCategory + "                       AS ActorGroup_ID \n");
            mySqlStr.Append("FROM   Patient \n");
            mySqlStr.Append("WHERE  RegDate BETWEEN @Start AND @End \n");

            if (business)
                mySqlStr.Append("       AND RespBusiness_ID = @BusinessID \n");

            // Starts the second result set. The two statements are separated only by whitespace
            // within the batch.
            mySqlStr.Append("SELECT Count(*)                 AS Amount, \n");
            mySqlStr.Append("       " + NewCategory + "                       AS ActorGroup_ID, \n");
            mySqlStr.Append("       Datepart(MONTH, RegDate) AS MonthID \n");
            mySqlStr.Append("FROM   Patient \n");
            mySqlStr.Append("WHERE  RegDate BETWEEN @Start AND @End \n");

            if (business)
                mySqlStr.Append("       AND RespBusiness_ID = @BusinessID \n");

            mySqlStr.Append("GROUP  BY Datepart(MONTH, RegDate) ");

            return mySqlStr.ToString();
        }

        private string GetSqlStringQuitted(bool business = true)
        {
            StringBuilder mySqlStr = new StringBuilder();

            // Same shape as GetSqlStringNew, but keyed on the leaving date: the first non-null of
            // RegMoved, RegQuitted and RegDeceased. Patients with none of these set never match.
            mySqlStr.Append("SELECT Count(*)                                                     AS Amount, \n");
            mySqlStr.Append("       " + OldCategory + "                                                           AS ActorGroup_ID \n");
            mySqlStr.Append("FROM   Patient \n");
            mySqlStr.Append("WHERE  COALESCE(RegMoved, RegQuitted, RegDeceased) BETWEEN @Start AND @End \n");

            if (business)
                mySqlStr.Append("       AND RespBusiness_ID = @BusinessID \n");

            mySqlStr.Append("SELECT Count(*)                                                     AS Amount, \n");
            mySqlStr.Append("       " + OldCategory + "                                                           AS ActorGroup_ID, \n");
            mySqlStr.Append("       Datepart(MONTH, COALESCE(RegMoved, RegQuitted, RegDeceased)) AS MonthID \n");
            mySqlStr.Append("FROM   Patient \n");
            mySqlStr.Append("WHERE  COALESCE(RegMoved, RegQuitted, RegDeceased) BETWEEN @Start AND @End \n");

            if (business)
                mySqlStr.Append("       AND RespBusiness_ID = @BusinessID \n");

            mySqlStr.Append("GROUP  BY Datepart(MONTH, COALESCE(RegMoved, RegQuitted, RegDeceased)) ");

            return mySqlStr.ToString();
        }

        private string GetSqlStringBusinessGroup(bool business = true)
        {

            StringBuilder mySqlStr = new StringBuilder();

            // Counts category memberships, not distinct patients. Each lnkActorGroup row adds one
            // if its TimeStamp lies in the year and its category belongs to @GroupID. A patient
            // linked twice to the same category in the year therefore counts twice.
            mySqlStr.Append("SELECT Count(*) AS Amount, \n");
            mySqlStr.Append("       ActorGroup_ID \n");
            mySqlStr.Append("FROM   Patient \n");
            mySqlStr.Append("       JOIN lnkActorGroup \n");
            mySqlStr.Append("         ON Patient.ActorID = lnkActorGroup.Actor_ID \n");
            mySqlStr.Append("WHERE  ActorGroup_ID IN (SELECT ActorGroup_ID \n");
            mySqlStr.Append("                         FROM   lnkActorCategoryGroup \n");
            mySqlStr.Append("                         WHERE  CategoryGroup_ID = @GroupID) \n");
            // RespBusiness_ID is the patient's responsible business. This filter is dropped for
            // the whole-database pass.
            if (business)
                mySqlStr.Append("       AND RespBusiness_ID = @BusinessID \n");
            mySqlStr.Append("       AND lnkActorGroup.TimeStamp BETWEEN @Start AND @End \n");
            mySqlStr.Append("GROUP  BY ActorGroup_ID ");
            mySqlStr.Append(" \n");
            // The second result set gives the same counts, split by the month of the link's
            // TimeStamp.
            mySqlStr.Append("SELECT Count(*) AS Amount, \n");
            mySqlStr.Append("       ActorGroup_ID, \n");
            mySqlStr.Append("       Datepart(MONTH, lnkActorGroup.TimeStamp) AS MonthID \n");
            mySqlStr.Append("FROM   Patient \n");
            mySqlStr.Append("       JOIN lnkActorGroup \n");
            mySqlStr.Append("         ON Patient.ActorID = lnkActorGroup.Actor_ID \n");
            mySqlStr.Append("WHERE  ActorGroup_ID IN (SELECT ActorGroup_ID \n");
            mySqlStr.Append("                         FROM   lnkActorCategoryGroup \n");
            mySqlStr.Append("                         WHERE  CategoryGroup_ID = @GroupID) \n");

            if (business)
                mySqlStr.Append("       AND RespBusiness_ID = @BusinessID \n");

            mySqlStr.Append("       AND lnkActorGroup.TimeStamp BETWEEN @Start AND @End \n");
            mySqlStr.Append("GROUP  BY ActorGroup_ID, \n");
            mySqlStr.Append("          Datepart(MONTH, lnkActorGroup.TimeStamp) ");

            return mySqlStr.ToString();
        }

        private void cmdExcel_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // Nothing happens before the first fetch, when no source is bound.
                if (gridData.ItemsSource != null)
                {
                    SaveFileDialog saveFileDialog = new SaveFileDialog();
                    saveFileDialog.FileName = "result";
                    saveFileDialog.DefaultExt = ".xlsx"; // Default file extension
                    saveFileDialog.Filter = "Excel 2010 (.xlsx)|*.xlsx|Excel 97 to 2003 (.xls)|*.xls"; // Filter files by extension
                    bool? result = saveFileDialog.ShowDialog();
                    if (result == true)
                    {
                        // Expands all groups first so that collapsed rows are included in the
                        // export.
                        gridData.Model.Table.ExpandAllGroups();

                        // The format follows the ending of the chosen file name. Any name not
                        // ending in xlsx is written in the older xls format.
                        if (saveFileDialog.FileName.EndsWith("xlsx"))
                            gridData.ExportToExcel(saveFileDialog.FileName, Syncfusion.XlsIO.ExcelVersion.Excel2010);
                        else
                            gridData.ExportToExcel(saveFileDialog.FileName, Syncfusion.XlsIO.ExcelVersion.Excel97to2003);

                        // Asks whether to open the file. On yes, the file is handed to the shell,
                        // which opens it with its associated program.
                        if (UserMessage.ShowQuestion("Vill du öppna filen?") == System.Windows.Forms.DialogResult.Yes)
                                System.Diagnostics.Process.Start(saveFileDialog.FileName);
                    }

                }
            }
            catch(Exception ex)
            {
                // Any failure in the dialog, the export or the opening is shown as a message
                // instead of being propagated.
                System.Windows.MessageBox.Show(ex.Message.ToString());
            }
        }
    }

    /// <summary>
    /// One grid row: a business, a group and a category ID, plus the DataSets used to resolve names
    /// and counts. Nothing is cached. Every property read scans the tables again, so the values
    /// follow whatever those DataSets hold.
    /// </summary>
    public class PatientCategoryStatisticsRow : INotifyPropertyChanged
    {

        /// <summary>
        /// GroupDS is the window's shared group DataSet. AmountDS is the result of the single query
        /// this row came from, and is often shared with sibling rows.
        /// </summary>
        private DataSet GroupDS;
        private DataSet AmountDS;


        public event PropertyChangedEventHandler PropertyChanged;

        public PatientCategoryStatisticsRow(int businessID, int groupID, int categoryID, DataSet groupDS, DataSet amountDS)
        {
            this.BusinessID = businessID;
            this.GroupID = groupID;
            this.CategoryID = categoryID;

            this.GroupDS = groupDS;
            this.AmountDS = amountDS;
        }


        protected void NotifyPropertyChange(string propertyName)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        public int BusinessID { get; set; }

        public string BusinessName
        {
            get
            {
                // Business 0 is the whole-database pass from GetData.
                if (BusinessID == 0)
                    return Properties.Resources.frmPatientCategoryStatistics_TotalDatabase;
                else
                    return OpusGlobal.Instance().DSControlFiller.GetBusinessDisplayedNameByBusinessID(BusinessID);
            }
        }

        public int GroupID { get; set; }
        public int CategoryID { get; set; }

        public string GroupName
        {
            get
            {
                // Linear search over the category groups. The synthetic total group makes GroupID
                // -1 resolve to its resource name; an unknown ID gives an empty string.
                foreach (DataRow row in GroupDS.Tables["CategoryGroup"].Rows)
                {
                    if (GroupID == (int)row["CategoryGroupID"])
                        return row["Name"].ToString();
                }
                return "";
            }
        }

        public string CategoryName
        {
            get
            {
                // Negative IDs -1, -2 and -3 resolve to the synthetic total, new and quitted names
                // added in GetGroupData.
                foreach (DataRow row in GroupDS.Tables["ActorGroup"].Rows)
                {
                    if (CategoryID == (int)row["ActorGroupID"])
                        return row["GroupName"].ToString();
                }
                return "";
            }
        }

        public int CategoryAmount
        {
            get
            {

                // Returns the first row whose ActorGroup_ID matches. The total queries emit their
                // synthetic ID, so they match the total rows' CategoryID. A missing row means 0.
                foreach (DataRow row in AmountDS.Tables["CategoryAmounts"].Rows)
                {
                    if (CategoryID == (int)row["ActorGroup_ID"])
                        return (int)row["Amount"];
                }
                return 0;
            }
        }

        public int JanAmount
        {
            get
            {
                return GetMonthAmount(1);
            }
        }

        public int FebAmount
        {
            get
            {
                return GetMonthAmount(2);
            }
        }

        public int MarAmount
        {
            get
            {
                return GetMonthAmount(3);
            }
        }

        public int AprAmount
        {
            get
            {
                return GetMonthAmount(4);
            }
        }

        public int MayAmount
        {
            get
            {
                return GetMonthAmount(5);
            }
        }

        public int JunAmount
        {
            get
            {
                return GetMonthAmount(6);
            }
        }

        public int JulAmount
        {
            get
            {
                return GetMonthAmount(7);
            }
        }

        public int AugAmount
        {
            get
            {
                return GetMonthAmount(8);
            }
        }

        public int SepAmount
        {
            get
            {
                return GetMonthAmount(9);
            }
        }

        public int OctAmount
        {
            get
            {
                return GetMonthAmount(10);
            }
        }

        public int NovAmount
        {
            get
            {
                return GetMonthAmount(11);
            }
        }

        public int DecAmount
        {
            get
            {
                return GetMonthAmount(12);
            }
        }
        /// <summary>
        /// Get amount of specific month
        /// </summary>
        /// <param name="id"></param>
        /// <returns></returns>
        protected int GetMonthAmount(int id)
        {
            // Matches both the category and the month number (1 to 12). Rows absent from the
            // monthly result read as 0.
            foreach (DataRow row in AmountDS.Tables["MonthAmounts"].Rows)
            {
                if (CategoryID == (int)row["ActorGroup_ID"] && (int)row["MonthID"] == id)
                    return (int)row["Amount"];
            }
            return 0;
        }
    }

}
