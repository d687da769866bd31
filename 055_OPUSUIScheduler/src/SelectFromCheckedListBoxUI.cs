using System;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using OPUS.Data.Scheduler;
using OPUS.Global;
using OPUS.UI.General;
using ROOT = OPUS.BusinessLogic;
using OPUS.UI.Main;
using WorkPeriodDataSelection = OPUS.Data.Scheduler.WorkPeriodDataSelection;

namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// Summary description for SelectFromCheckedListBoxUI.
    /// </summary>
    public class SelectFromCheckedListBoxUI : BaseUI
    {
	    #region Member variables 

        /// <summary>
        /// ListType is used to know what kind of list is to be displayed
        /// </summary>
        public enum ListType
        {
            None = 0, 
            Resource = 1
        }
        
	    /// <summary>
	    /// The _listType is used to store which type of list is to be display
	    /// </summary>
	    private ListType _listType;
	    /// <summary>
	    /// The _frmSelect is used to reference frmSelectFromCheckedListBox
	    /// </summary>
	    private frmSelectFromCheckedListBox _frmSelect;
	    /// <summary>
	    /// The _dataRowViewEntity is used to store a DataRowView
	    /// </summary>
	    private DataRowView _dataRowViewEntity;

        /// <summary>
	    /// The _objGlobal reference to OpusGlobal
	    /// </summary>
	    private OpusGlobal _objGlobal;

        /// <summary>
        /// The _dataTableName stores a string that is the name of the DataTable
        /// </summary>
        private string _dataTableName;
        /// <summary>
        /// The _dataMemberID stores a string for the id in DataMember
        /// </summary>
        private string _dataMemberID;
        /// <summary>
        /// the _dataMemberIDList stores a string for the id in DataMember for the list
        /// </summary>
        private string _dataMemberIDList;
        /// <summary>
        /// the _dataMemberParentID stores a string for the parent id in DataMember
        /// </summary>
        private string _dataMemberParentID;
        /// <summary>
        /// the _dataMemberParentIDList stores a string for the parent id in DataMember for the list
        /// </summary>
        private string _dataMemberParentIDList;
        /// <summary>
        /// the  stores a string name in DataMember
        /// </summary>
        private string _dataMemberName;

        /// <summary>
        /// Work schedule will contain all work schedule relevateded to the selected employee. It will be used when the user deselect  a resource with work schedules
        /// </summary>
        private DataSet _dsWork;

        private UIScheduler _objUI;
        private string _resSelectResources = "";
	    #endregion

        #region Constructor

        /// <summary>
        /// An empty constructor for SelectFromCheckedListBoxUI is created but it 
        /// is protected so that one couldn't instantiate an instance of it.
        /// </summary>
        protected SelectFromCheckedListBoxUI() 
        {
            // This constructor always throws. No instance, derived ones included, can be built
            // without a list type and a UIScheduler.
            throw new NotSupportedException();
        }

        /// <summary>
        /// The constructor for SelectFromCheckedListBoxUI takes a <c>ListType</c> and 
        /// the <c>UIScheduler</c> that uses the list.
        /// </summary>
        /// <param name="listType">
        /// <para>listType must be set to an enumeration value of ListType:</para>
        /// <para>ListType Enumerations</para>
        /// <para>+-------------------+-----------------------------------------------------------+</para>
        /// <para>| ListType.None     | This enumeration is default. Do not use.                  |</para>
        /// <para>+-------------------+-----------------------------------------------------------+</para>
        /// <para>| ListType.Resource | This enumeration is used to display resources in the list.|</para>
        /// <para>+-------------------+-----------------------------------------------------------+</para>
        /// </param>
        /// <param name="objUI">
        /// <para>The <c>UIScheduler</c> that uses the list.</para>
        /// </param>
	    public SelectFromCheckedListBoxUI(ListType listType, UIScheduler objUI)
	    {
            _objUI = objUI;
            _listType = listType;
            _objGlobal = OpusGlobal.Instance();
            // Translate fills _resSelectResources, which InitializeResource later uses as the form
            // caption.
            _frmSelect = new frmSelectFromCheckedListBox(this);
            Translate();
	    }
	    #endregion

        #region Methods

        /// <summary>
        /// The method Display displays the frmSelectFromCheckedListBox
        /// </summary>
        public new DialogResult Display(DataRowView dataRowViewEntity)
        {
            try
            {
                // Initialize and ReturnSelected read this row, so it is stored before the modal
                // dialog opens.
                _dataRowViewEntity = dataRowViewEntity;
                return _frmSelect.ShowDialog();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                throw ex;
            }
        }
            
        #region Used for communicating with frmSelectFromCheckedListBox


        /// <summary>
        /// <para>The <c>Initialize</c> method must be called since it initializes the frmSelectFromCheckedListBox, creates all 
        /// child rows and prepares the grid with its neccesary data.</para>
        /// </summary>
        protected internal void Initialize()
        {
	        try
	        {
                // Sets the table and column names used below. Only ListType.Resource sets them.
                switch( _listType )
                {
                    case ListType.Resource:
                        InitializeResource();
                        break;
                    default:
                        break;
                }

                // Checks every list item whose ResourceID equals the Resource_ID of an existing
                // child link. Items are only ever checked here, never unchecked.
                DataRow[] selectedDataRow = _dataRowViewEntity.Row.GetChildRows(_dataTableName);
	            if (selectedDataRow != null && selectedDataRow.Length > 0)
	            {
		            foreach (DataRow row in selectedDataRow)
		            {
			            int currentIndex;
                        int parentRow = (int)row[_dataMemberID];
                        for (currentIndex = 0; currentIndex < _frmSelect.chkLst.Items.Count; currentIndex++)
			            {
                            if ((int)((DataRowView)_frmSelect.chkLst.Items[currentIndex])[_dataMemberIDList] == parentRow )
				            {
                                _frmSelect.chkLst.SetItemChecked(currentIndex, true);
				            }
			            }
		            }
	            }
            }
	        catch 
	        {
		        throw;
	        }
        }

        /// <summary>
        /// Applies the check marks to the row's child links. A checked resource without a link gets
        /// a new child row, and an unchecked one with a link has it deleted. Returns false when the
        /// user declines, or after HandleError when an exception occurs; otherwise returns true.
        /// </summary>
        protected internal bool ReturnSelected()
        {
            bool changed = false;
            bool userSubmittedContinue = false;
            string weekNumber = "";
            string affectedResource = "";

            try
            {
                var masterRow = _dataRowViewEntity.Row;
                DataRow[] currentChildRows = null;
                try
	            {
                    // If the child rows cannot be read, the method goes on as if the row had no
                    // links, so every checked item gets a new row.
                    currentChildRows = masterRow.GetChildRows(_dataTableName, DataRowVersion.Default);
                }
                catch (VersionNotFoundException vnf)
                {
                    Trace.WriteLine("Exception: " + vnf.Message);
                    currentChildRows = null;
	            }
                catch (Exception ex)
                {
                    Trace.WriteLine("Exception: " + ex.Message);
                    currentChildRows = null;
                }

                for (int currentIndex = 0; currentIndex < _frmSelect.chkLst.Items.Count; currentIndex++)
                {
                    bool isResourceChecked = _frmSelect.chkLst.GetItemChecked(currentIndex);
                    DataRowView resourceRow = (DataRowView)_frmSelect.chkLst.Items[currentIndex];
                    int resourceID = (int)resourceRow[_dataMemberIDList];

                    /* 
                     * Find the resource in the current datarows (lnkEmployeeResource-rows) for
                     * selected employee. If the resource exists (was there a match)
                     * currentDataRow will have the resource row (lnkEmployeeResource)
                     */
                    DataRow currentDataRow = null;
                    if (currentChildRows != null && currentChildRows.Length > 0)
	                {
                        foreach (DataRow childRow in currentChildRows)
                        {
                            // RowState is tested first because a deleted row's current values
                            // cannot be read. The short-circuit && keeps the field access from
                            // running for such rows.
                            if ( childRow.RowState != DataRowState.Deleted &&
                                 childRow.RowState != DataRowState.Detached && 
                                (int)childRow[_dataMemberID] == resourceID)
                            {
                                currentDataRow = childRow;
                                break;
                            }
                        }
	                }

                    if (isResourceChecked)
                    {
                        // If the resource not exist for emploee -> create a new lnkEmployeeResource
                        if (currentDataRow == null)
                        {
                            // The new row takes Resource_ID and ResourceName from the list item,
                            // and Employee_ID from the master row's ActorID.
                            DataRow newRow = masterRow.Table.ChildRelations[_dataTableName].ChildTable.NewRow();
                            newRow[_dataMemberID] = resourceRow[_dataMemberIDList];
                            newRow[_dataMemberParentID] = masterRow[_dataMemberParentIDList];
                            newRow[_dataMemberName] = resourceRow[_dataMemberName];
                            masterRow.Table.ChildRelations[_dataTableName].ChildTable.Rows.Add(newRow);
                        }
                    }
                    else
                    {
                        // If the resource isn't checked (to select) AND exists in current state ->
                        // remove an existing lnkEmployeeResource and set affected schedule data in Database to NULL.
                        if (currentDataRow != null)
                        {
                            // Only the work periods loaded by InitializeResource are considered.
                            // These run from today up to ten years ahead and are sorted by
                            // PeriodStart.
                            DataRow[] workDateRows = _dsWork.Tables["WorkPeriod"].Select("Resource_ID = " + currentDataRow["Resource_ID"]?.ToString(),"PeriodStart");
                            if ( workDateRows.Length > 0 )
                            {
                                // The question is asked once. After Yes, later resources with work
                                // periods are handled without asking again.
                                if (userSubmittedContinue ||
                                    DialogResult.Yes == UserMessage.ShowQuestion( Properties.Resources.frmSelectFromcheckedListBox_message1 + "\n" +
                                                                                  Properties.Resources.frmSelectFromcheckedListBox_message2 + "\n\n" +
                                                                                  OPUS.UI.General.Properties.Resources.ResText_MsgContinue ) )
                                {
                                    userSubmittedContinue = true;
                                    DateTime weekStartDate;
                                    int currentWeek = 0, week;

                                    TimeSpan timeSpan;
                                    // Create a string with corresponding weeks which is to be reset
                                    if (affectedResource.Length == 0)
                                    {
                                        // affectedResource grows into a comma-separated id list,
                                        // e.g. "3, 8".
                                        affectedResource = currentDataRow["Resource_ID"].ToString();
                                    }
                                    else
                                    {
                                        affectedResource = affectedResource + ", " + currentDataRow["Resource_ID"].ToString();
                                    }
                                    foreach (DataRow dataRow in workDateRows )
                                    {
                                        weekStartDate = (DateTime)dataRow["PeriodStart"];
                                        // Week numbers count whole weeks since 1990-01-01.
                                        // TotalDays is truncated to int before dividing, so a
                                        // PeriodStart 20 days after that date gives week 2.
                                        timeSpan = weekStartDate.Subtract(new DateTime(1990, 1, 1)); // New OPUS-week
                                        // Calculate the corresponding week
                                        week = (int) timeSpan.TotalDays / 7;

                                        // Rows are in PeriodStart order, so equal weeks are
                                        // adjacent and each week is listed once per resource.
                                        // currentWeek restarts at 0 for each resource, so the same
                                        // week can appear again for another one.
                                        if (currentWeek != week)
                                        {
                                            if (weekNumber.Length == 0)
                                            {
                                                weekNumber = week.ToString();
                                            }
                                            else
                                            {
                                                weekNumber = weekNumber + ", " + week.ToString();
                                            }
                                        }
                                        currentWeek = week;
                                    }
                                }
                                else // user didn't press ok
                                {
                                    // Answering No returns false at once. The remaining items are
                                    // not processed and the service call below is not made.
                                    return false;
                                }
                            }
                            // Delete marks an existing link for removal. A row added since the
                            // last AcceptChanges is removed from the table at once.
                            currentDataRow.Delete();
                        }
                    }
                }
                if (weekNumber.Length > 0)
                {
                    // One call covers all collected weeks and resources, e.g. weeks "1700, 1701"
                    // with resources "3, 8".
                    OpusGlobal.Instance().SchedulerWebService.DeleteWorkPeriodByOpusWeek(true,
                                                                                         OpusGlobal.Instance().ActiveUser.UserID,
                                                                                         OpusGlobal.Instance().
                                                                                             ActiveEmployee.ActorID,
                                                                                         weekNumber,
                                                                                         affectedResource, "", false );
                }
                changed = true;
            }
            catch (Exception ex)
            {
                changed = false;
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError( ex );
            }
            return changed;
        }

        /// <summary>
        /// <para>This method checks the boolean property of chkAll in frmSelectFromCheckedListBox. 
        /// If true it will check all rows in the list.</para>
        /// </summary>
        protected internal void CheckAllChanged()
        {
            // Unchecking chkAll leaves the items as they are; only checking it changes the list.
            bool checkAllChecked = _frmSelect.chkAll.Checked;
            if (checkAllChecked)
            {
                int numOfItems = _frmSelect.chkLst.Items.Count;
                for (int currentIndex = 0; currentIndex < numOfItems; currentIndex++)
                {
                    _frmSelect.chkLst.SetItemChecked(currentIndex, checkAllChecked);
                }
            }
        }

        #endregion
        #region Private functions


        /// <summary>
        /// The method <c>InitializeResource</c> will prepare the <see cref="frmSelectFromCheckedListBox"/>.
        /// It will set the caption of the form, fill the CheckedListBox with the resources,
        /// set the names of the columns used in the DataRow and load the work periods of the active employee.
        /// </summary>
        private void InitializeResource()
        {
            _frmSelect.Text = _resSelectResources;
            // Only resources with ResourceType 1 are listed. CopyToDataTable throws when none
            // match.
            _frmSelect.chkLst.DataSource = _objGlobal.SchedulerWebService.GetResourceList(true).Tables["Resource"].Select("ResourceType = 1").CopyToDataTable();
            _frmSelect.chkLst.DisplayMember = "ResourceName";
            _frmSelect.chkLst.ValueMember = "ResourceID";

            // The child table lnkEmployeeResource uses Resource_ID and Employee_ID. The list uses
            // ResourceID, and the master row uses ActorID.
            _dataTableName = "lnkEmployeeResource";
            _dataMemberID = "Resource_ID";
            _dataMemberIDList = "ResourceID";
            _dataMemberParentID = "Employee_ID";
            _dataMemberParentIDList = "ActorID";
            _dataMemberName = "ResourceName";
            // Loaded once per Initialize, so unchecking is judged by the work periods as they were
            // when the dialog opened.
            _dsWork = _objGlobal.SchedulerWebService.GetWorkPeriodDynamic(
                WorkPeriodDataSelection.AllWorkPeriodsSelection, DateTime.Today.Date, DateTime.Today.Date.AddYears(10),
                _objGlobal.ActiveEmployee.ActorID.ToString(), "", 0);

        }


        /// <summary>
        /// Tries to put the right text in the form.
        /// </summary>
        private void Translate()
        {
            try
            {
                // If the resource lookup fails, the caption stays empty.
                _resSelectResources = Properties.Resources.SelectFromCheckedListBoxUI_resSelectResources;
            }
            catch(Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        #endregion


        #endregion


    }

}
