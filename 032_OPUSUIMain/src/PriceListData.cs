using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Text;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Summary description for PriceListData.
    /// </summary>
    public class PriceListData
    {
        /// <summary>
        /// Index of the chosen price list among the active ones ordered by StartDate. It stays 0
        /// when none is active.
        /// </summary>
        private int _activePriceListIndex = 0;
        private Guid _selectedPriceListGUID = Guid.Empty;
        private PriceListUI _priceListUI;
        private DataSet _priceListTables;
		//A container that has the prices from PriceView
        private DataSet _priceContainer;
        //------------------------------------------------------------
        //Description : List to store deleted rows, for reuse in undo redo
        // _deletedRows are used when DeleteRows are called, and added in the list. 
        // The rows are removed in Save, and is a auxilary list in case rows are needed
        // to be undelete, and reused. A item has to be searched in constraintConflict. 
        private List<DataRow> _deletedRows;
        //------------------------------------------------------------
        //Description : Undo Redo
        private PriceListUserActionCollection _userActionCollection;
		//------------------------------------------------------------


		#region PriceListUserActions Event

        public event PriceListUserActionsEventHandler PriceListUserAction;

        #endregion


        #region Property


        /// <summary>
        /// Fetches the price list tables and the price view of the first active list from the
        /// server, so building this object makes two service calls.
        /// </summary>
        public PriceListData(PriceListUI priceListUI)
        {
            _priceListUI = priceListUI;
            _userActionCollection = null;

            //------------------------------------------------------------
            //Description : List to store deleted rows, for reuse in undo redo
            _deletedRows = new List<DataRow>();
            //------------------------------------------------------------

            //Fetch Tables PriceListTable, TreatmnetTable, TreatmentCode lnkPriceTreatmentCode
            OpusGlobal oGlobal = OpusGlobal.Instance();
            _priceListTables = oGlobal.MainWebService.GetPriceListTables();

            //Find out what active pricelist to select
            DataTable priceListDataTable = _priceListTables.Tables["PriceList"];

            // When no active price list exists this is Guid.Empty, and the view below is requested
            // for Guid.Empty.
            _selectedPriceListGUID = GetFirstActivePriceListGUID(priceListDataTable);

            //Fetch the actual view
            _priceContainer = oGlobal.MainWebService.GetPriceListViewByPriceListId(_selectedPriceListGUID);
        }

        public int ActivePriceListID
        {
            get
            {
                return _activePriceListIndex;
            }
        }

        public Guid SelectedPriceListGUID
        {
            get
            {
                return _selectedPriceListGUID;
            }
            set
            {
                _selectedPriceListGUID = value;
            }
        }

        public DataSet PricesTables 
        {
            get
            {
                return _priceListTables;
            }
        }

        public DataSet PriceContainer 
        {
            get
            {
                return _priceContainer;
            }
            set
            {
                _priceContainer = value;
            }

        }


        #endregion



        /// <summary>
        /// Get the active PriceList GUID and its index, 
        /// </summary>
        /// <param name="priceListDataTable">priceList DataTable</param>
        /// <returns>the active priceListGUID</returns>
        public Guid GetFirstActivePriceListGUID(DataTable priceListDataTable)
        {
            Guid firstGuid = Guid.Empty;
            // The Select already limits the rows to active ones ordered by StartDate. The Active
            // check in the loop is therefore always true, and the earliest-starting active list
            // wins.
            DataRow[] rows = priceListDataTable.Select("Active = True", "StartDate");
            for (int i = 0; i < rows.Length; i++)
            {
                DataRow priceListRow = rows[i];
                Guid guid = (System.Guid)priceListRow["PriceListGUID"];
                if ((bool)priceListRow["Active"])
                {
                    _activePriceListIndex = i;
                    firstGuid = guid;
                    break;
                }
            }
            return firstGuid;
        }

        //========================================

        public void DeletePriceList(Guid priceListGUID)
        {
            // Rows.Find needs a primary key on the PriceList table. Delete only marks the row, and
            // the server sees it when Save sends the PriceList changes.
            DataRow priceListRow = _priceListTables.Tables["PriceList"].Rows.Find(priceListGUID);
            if (priceListRow != null)
            {
                priceListRow.Delete();
            }
        }

        //========================================

        /// <summary>
        /// Refreshes the PriceListView by a PriceListID
        /// </summary> 
        public void RefreshPriceListView(Guid priceListGUID)
        {
            OpusGlobal oGlobal = OpusGlobal.Instance();
            _priceContainer = oGlobal.MainWebService.GetPriceListViewByPriceListId(priceListGUID);
        }

        /// <summary>
        /// Each treatment code goes into at most one list box, in this order: surface related,
        /// tooth related, Type 5 or 4, then Type 1. Codes matching none of these are left out.
        /// </summary>
        public void InsertfrmGroupValues(ref frmGroups form)
        {
            foreach (DataRow treatmentCodeRow in _priceListTables.Tables["TreatmentCode"].Rows)
            {
                TreatmentCodeItem item = new TreatmentCodeItem();
                item.treatmentCodeID = System.Convert.ToInt32(treatmentCodeRow["TreatmentCodeID"]);
                item.itemName = treatmentCodeRow["FullName"].ToString();
                // 24500 is listed by both IsSurfaceRelated and IsToothRelated. Because the surface
                // check runs first, it always lands in the surface list.
                if (IsSurfaceRelated(item.treatmentCodeID))
                {
                    form.SurfaceRelatedListBox.Items.Add(item);
                }
                else if (IsToothRelated(item.treatmentCodeID))
                {
                    form.NonSurfaceRelatedListBox.Items.Add(item);
                }
                else if (treatmentCodeRow["Type"].ToString().Equals("5") || treatmentCodeRow["Type"].ToString().Equals("4"))
                {
                    form.OrthoCategoryListBox.Items.Add(item);
                }
                else if (treatmentCodeRow["Type"].ToString().Equals("1"))
                {
                    form.OtherCategoryListBox.Items.Add(item);
                }
            }
        }

        public bool IsSurfaceRelated(int treatmentCodeID)
        {
            switch (treatmentCodeID)
            {
                case 29600:
                case 29700:
                case 29800:
                case 25100:
                case 26000:
                case 26100:
                case 29850:
                case 24500:
                    return true;
                default:
                    return false;
            }
        }

        //========================================

        private bool IsToothRelated(int treatmentCodeID)
        {
            bool toothRelated = false;

            switch (treatmentCodeID)
            {
                case 20450:
                case 26400:
                case 26500:
                case 26300:
                case 29400:
                case 28000:
                case 24500:
                case 28200:
                case 26200:
                case 24400:
                case 26600:
                    toothRelated = true;
                    break;
                default:
                    toothRelated = false;
                    break;
            }
            return toothRelated;
        }

        //========================================

        /// <summary>
        /// Inserts a TreatmentCode Row to the lnkPriceTreatmentCode DataTable
        /// </summary>
        /// <param name="priceGUID">The price the treatment code is linked to</param>
        /// <param name="treatmentCodeItem"></param>
        public void InsertTreatmentCodeItem(string priceGUID, int treatmentCodeItem)
        {
            // Constraint enforcement is switched off for the whole DataSet and is not switched
            // back on here. A link row can then be added before its parent rows exist locally.
            _priceListTables.EnforceConstraints = false;
            DataRow row = _priceListTables.Tables["lnkPriceTreatmentCode"].NewRow();
            row["Price_GUID"] = priceGUID;
            row["TreatmentCode_ID"] = treatmentCodeItem;
            _priceListTables.Tables["lnkPriceTreatmentCode"].Rows.Add(row);
        }

        //========================================

        /// <summary>
        /// Removes a TreatmentCode Row from the lnkPriceTreatmentCode DataTable
        /// </summary>
        /// <param name="priceGUID">Find the wanted Row to remove</param>
        /// <param name="treatmentCodeItem"></param>
        public void RemoveTreatmentCodeItem(string priceGUID, int treatmentCodeItem)
        {
            // The GUID is put into the filter text without escaping, so it must not contain a
            // quote.
            string strFilter = "Price_GUID = '" + priceGUID + "' AND TreatmentCode_ID = " + Convert.ToString(treatmentCodeItem);
            DataRow[] row = _priceListTables.Tables["lnkPriceTreatmentCode"].Select(strFilter);

            if (row != null && row.Length != 0)
            {
                // Only the first matching link is deleted, so a duplicate link pair needs one call
                // per copy.
                row[0].Delete();
            }
        }


        /// <summary>
        /// Inserts a ItemArray to the priceContainer DataTable
        /// </summary>
        /// <param name="itemArray">The values of the new row</param>
        public void InsertItemArray(object[] itemArray)
        {
            DataTable table = _priceContainer.Tables["MyPricesView"];

            DataRow newRow = table.NewRow();

            // The array must match the MyPricesView column order and count, or setting ItemArray
            // throws.
            newRow.ItemArray = itemArray;

            table.Rows.Add(newRow);
        }

        //========================================

        /// <summary>
        /// Inserts a new Row to the priceContainer DataTable
        /// </summary>
        public void InsertNewRow()
        {
            // The view does not auto-increment, so both GUID keys are generated here. Empty
            // strings and 0 or 1 defaults fill the fields that presumably must not be null.
            try
            {
                DataTable table = _priceContainer.Tables["MyPricesView"];
                DataRow newRow = table.NewRow();
                //while not using autoincrement set the value manually

                newRow["PriceListGUID"] = SelectedPriceListGUID;
                newRow["PriceGUID"] = Guid.NewGuid();
                newRow["PricesGUID"] = Guid.NewGuid();
                newRow["Business_ID"] = System.DBNull.Value;
                newRow["Enterprise_ID"] = System.DBNull.Value;
                newRow["PriceGroup_ID"] = System.DBNull.Value;
                newRow["VAT_ID"] = System.DBNull.Value;
                newRow["ValidSurfaces"] = 0;
                newRow["ValidQuantities"] = 1;
                newRow["PriceName"] = "";
                newRow["PriceCode"] = "";
                newRow["Description"] = "";
                newRow["IsPerHour"] = 0;
                table.Rows.Add(newRow);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Inserts a new Row to the priceContainer DataTable
        /// </summary>
        public void InsertNewRow(DataRow newRow)
        {
            try
            {

                _priceContainer.Tables["MyPricesView"].Rows.Add(newRow);
            }
            catch (SqlException ex)
            {
                throw ex;
            }
        }
        //========================================        
        /// <summary>
        /// Saves the change made in the view
        /// </summary>       
        public bool Save()
        {
            //Warning! the procedure is written to handle Added and modified rows 
            //and the removal of them but not other row Id that earlier was inserted or removed
            //There exist may issues that can cause errors that remain unsolved if this rule is not followed
            //This rule has to be stated as a warning to the user
            bool retValue = false;
            //Show the waitcursor
            Cursor c = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                OpusGlobal oGlobal = OpusGlobal.Instance();
                DataSet ds;
                //if the view was edited then save changes
                ds = _priceContainer.GetChanges();
                if (ds != null)
                {
                    ds = oGlobal.MainWebService.SavePricesDynamic(ds);
                    //Merge the returned dataset with the changes to get he same data that exist in the server DB
                    _priceContainer.Tables["MyPricesView"].Merge(ds.Tables["MyPricesView"], false);
                    // AcceptChanges runs after the merge so the merged rows count as unchanged and
                    // are not sent again on the next Save.
                    _priceContainer.AcceptChanges();
                    //------------------------------------------------------------
                    //Description : List to remove deleted and old rows, not needed any longer for undo redo
                    _deletedRows.Clear();
                    //------------------------------------------------------------
                }

                //Check lnkPriceTreatmentCode for changes
                DataTable dataTable;
                // The link changes are saved after the prices. A new link can then refer to a
                // price that the server already holds.
                dataTable = _priceListTables.Tables["lnkPriceTreatmentCode"].GetChanges();
                if (dataTable != null)
                {
                    DataSet dataSet = new DataSet();
                    dataSet.Tables.Add(dataTable);
                    dataSet = oGlobal.MainWebService.SavePricesDynamic(dataSet);
                    _priceListTables.Tables["lnkPriceTreatmentCode"].AcceptChanges();
                }

                //Check Pricelist for changes
                dataTable = _priceListTables.Tables["PriceList"].GetChanges();
                if (dataTable != null)
                {
                    //Get the deleted rows from the PriceListTable
                    dataTable.GetChanges(DataRowState.Deleted);
                    DataSet dataSet = new DataSet();
                    // A DataTable can belong to only one DataSet. GetChanges returns a detached
                    // copy, which is why it can be added to the new set.
                    dataSet.Tables.Add(dataTable);
                    dataSet = oGlobal.MainWebService.SavePricesDynamic(dataSet);
                    if (dataSet != null)
                    {
                        dataTable.AcceptChanges();
                    }
                    _priceListTables.AcceptChanges();
                }
                // true means no exception was thrown, including when nothing had changed. Any
                // exception is only traced and turned into false.
                retValue = true;
            }
            catch (Exception err)
            {
                Trace.WriteLine("Exception: " + err.Message);
                retValue = false;
            }
            finally
            {
                Cursor.Current = c;
            }
            return retValue;
        }

        //========================================
        //========================================        
        /// <summary>
        /// Saves the change made in the view and returns new ID's
        /// </summary>       
        public int[] SaveAndGetNewIDs()
        {
            int[] newIDs = new int[0];
            try
            {
                DataSet ds;
                //if the view was edited then save changes
                ds = _priceContainer.GetChanges();
                //Check lnkPriceTreatmentCode for changes
                DataTable dataTable;
                // Here the links are sent before the prices, which is the reverse of the order in
                // Save.
                dataTable = _priceListTables.Tables["lnkPriceTreatmentCode"].GetChanges();
                if (dataTable != null)
                {
                    DataSet dataSet = new DataSet();
                    dataSet.Tables.Add(dataTable);
                    dataSet = OPUS.Global.OpusGlobal.Instance().MainWebService.SavePricesDynamic(dataSet);
                    _priceListTables.Tables["lnkPriceTreatmentCode"].AcceptChanges();
                    //Merge the returned dataset with the changes to get he same data that exist in the server DB
                    if (dataSet != null)
                    {
                        _priceListTables.Merge(dataSet, false);
                    }
                    _priceListTables.Tables["lnkPriceTreatmentCode"].AcceptChanges();
                }
                if (ds != null)
                {
                    ds = OPUS.Global.OpusGlobal.Instance().MainWebService.SavePricesDynamic(ds);
                    // The added rows are collected before any delete, while their state is still
                    // Added.
                    DataRow[] rows = _priceContainer.Tables[0].Select("", "", DataViewRowState.Added);
                    if (rows != null && rows.Length != 0)
                    {
                        newIDs = new int[rows.Length];
                        // The loop runs over the returned rows but indexes the added rows, so the
                        // server must return no more rows than were added.
                        for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                        {
                            newIDs[i] = (int)ds.Tables[0].Rows[i]["PriceGUID"];
                            rows[i].Delete();
                        }
                    }
                    //Loop thru the _priceContainer and remove rows added, but not saved.
                    for (int i = 0; i < _priceContainer.Tables[0].Rows.Count; i++)
                    {
                        if (_priceContainer.Tables[0].Rows[i].RowState == DataRowState.Added)
                        {
                            _priceContainer.Tables[0].Rows[i].Delete();
                        }
                    }
                    _priceContainer.AcceptChanges();

                    if (ds != null)
                    {
                        // The server copies replace the local added rows, which were dropped just
                        // above. This keeps them from appearing twice after the merge.
                        _priceContainer.Merge(ds, false);
                    }
                    _priceContainer.AcceptChanges();
                    //------------------------------------------------------------
                    //Description : List to remove deleted and old rows, not needed any longer for undo redo
                    _deletedRows.Clear();
                    //------------------------------------------------------------
                }
            }
            catch (SqlException ex)
            {
                UserMessage.ShowError(ex.Message);
            }
            return newIDs;
        }
        //========================================        

        /// <summary>
        /// deleteRows Mark a row for deletion
        /// </summary>
        /// <param name="priceGUID"></param>
        public void DeleteRows(string priceGUID)
        {
            // Find needs the view's primary key. The row is kept in _deletedRows until the next
            // successful save.
            DataRow row = _priceContainer.Tables[0].Rows.Find(priceGUID);
            if (row != null)
            {
                //------------------------------------------------------------
                //Description : List to store deleted rows, for reuse in undo redo
                _deletedRows.Add(row);

                //------------------------------------------------------------
                row.Delete();
            }
        }

        //========================================

        /// <summary>
        /// Applies the filter for the lnkPriceTreatmentCode view
        /// </summary>
        /// <param name="filter"></param>
        public void ApplylnkTreatmentCodeRowFilter(string filter)
        {
            _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.RowFilter = filter;
        }
        //========================================

        //Returns a string with the linked treatment code items.
        public string GetTextForCell(ref ArrayList list)
        {
            StringBuilder s = new StringBuilder();
            foreach (TreatmentCodeItem item in list)
            {
                s.Append(item.itemName);
                s.Append(" , ");
            }
            if (s.Length > 0)
            {
                // The whole text is swapped for its trimmed form to remove the last " , ". For
                // example, "A , B , " becomes "A , B".
                s.Replace(s.ToString(), s.ToString().TrimEnd(new char[] { ',', ' ' }));
            }
            return s.ToString();
        }

        //========================================

        //Returns a string with the linked treatment code items, 
        //reordered with the specified item first if present in the list.
        public string GetTextForCell(ref ArrayList list, string first)
        {
            StringBuilder s = new StringBuilder();
            for (int i = 0; i < list.Count; i++)
            {
                //This is a special procedure for naming the main cell to ex 
                //treatment code description instead of only displaying price name.
                TreatmentCodeItem item = (TreatmentCodeItem)list[i];
                //Find the wanted item and move it to first position.
                if (item.itemName == first)
                {
                    TreatmentCodeItem firstItem = new TreatmentCodeItem();
                    firstItem.priceGUID = item.priceGUID;
                    firstItem.itemName = item.itemName;
                    list.RemoveAt(i);
                    list.Insert(0, firstItem);
                    break;
                }
            }
            foreach (TreatmentCodeItem item in list)
            {
                s.Append(item.itemName);
                s.Append(" , ");
            }
            if (s.Length > 0)
            {
                s.Replace(s.ToString(), s.ToString().TrimEnd(new char[] { ',', ' ' }));
            }
            return s.ToString();
        }

        //========================================

        /// <summary>
        /// Adds all the treatment code items linked to the price to the list
        /// that is bound to the column window choices
        /// </summary>
        /// <param name="itemsList">The list to add items to</param>
        /// <param name="priceGUID"></param>
        public void SetValuesForViewColumn(ref ArrayList itemsList, string priceGUID)
        {
            try
            {
                // The link table's shared default view is left filtered to this price. Call
                // RemoveFilter to clear it.
                ApplylnkTreatmentCodeRowFilter("Price_GUID = '" + priceGUID + "'");

                foreach (DataRowView rowView in _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView)
                {
                    // The name comes from the parent TreatmentCode row through the TCodeTolnkP
                    // relation. A link with no parent row makes nextRow null, and the error is
                    // shown to the user.
                    DataRow nextRow = rowView.Row.GetParentRow(_priceListTables.Relations["TCodeTolnkP"]);
                    TreatmentCodeItem item = new TreatmentCodeItem();
                    item.treatmentCodeID = System.Convert.ToInt32(nextRow["TreatmentCodeID"]);
                    item.priceGUID = priceGUID;
                    item.itemName = nextRow["FullName"].ToString();
                    itemsList.Add(item);
                }
                // The sort uses TreatmentCodeItem.CompareTo, so the order is by itemName.
                itemsList.Sort();
            }
            catch (Exception err)
            {
                UserMessage.ShowError(err.Message);

            }
        }

        public void RemoveFilter()
        {
            _priceContainer.Tables[0].DefaultView.RowFilter = "";
            _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.RowFilter = "";
        }
        //========================
        // Refreshes the DataView.


        /// <summary>
        /// Refreshes the DataView.
        /// </summary>
        /// <param name="newFilter">The new filter to replace the old one.</param>
        public void RefreshDataView(string newFilter)
        {
            _priceContainer.Tables[0].DefaultView.RowFilter = newFilter;
        }

        //========================
        public string GetTreatmentCodeFilter(string criteria, ref string selText)
        {
            StringBuilder s = new StringBuilder();
            bool first = true;
            // Doubling single quotes keeps the text a valid string literal in the LIKE expression.
            string escapedCriteria = criteria == null ? null : criteria.Replace("'", "''");
            //First get the specified treatmentcodes from DataTable TreatmentCode and store the rows in a DataRow object
            //That have the specified text in Fillname.
            DataRow[] rows = _priceListTables.Tables["TreatmentCode"].Select("FullName LIKE '%" + escapedCriteria + "%'");
            if (rows != null && rows.Length != 0)
            {
                //Store the first treatmentcode selected in selText
                selText = rows[0]["FullName"].ToString();

                s.Append("PriceGUID IN (");
                //Specify a RowFilter to get the relevent Rows in lnkPriceTreatmentCode DataTable
                if (rows.Length == 1)
                {
                    // The link table's default view is left filtered, and the rows are then read
                    // through it.
                    _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.RowFilter = "TreatmentCode_ID = " + rows[0]["TreatmentCodeID"];
                }
                else
                {
                    StringBuilder filterText = new StringBuilder();
                    //Create the Filter text
                    filterText.Append("TreatmentCode_ID IN (");
                    foreach (DataRow row in rows)
                    {
                        if (first)
                        {
                            filterText.Append(row["TreatmentCodeID"]);
                            first = false;
                        }
                        else
                        {
                            filterText.Append(",");
                            filterText.Append(row["TreatmentCodeID"]);
                        }
                    }
                    filterText.Append(")");
                    _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.RowFilter = filterText.ToString();
                }
                first = true;
                //Get the prices linked to specified treatmentcode connected to the Pricelist
                //Append the pricelist
                if (_priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.Count == 1)
                {
                    s.Append(_priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView[0]["Price_ID"]);
                }
                else
                {
                    foreach (DataRowView row in _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView)
                    {
                        if (first)
                        {
                            s.Append(row["Price_ID"].ToString());
                            first = false;
                        }
                        else
                        {
                            s.Append(",");
                            s.Append(row["Price_ID"].ToString());
                        }
                    }

                }
                s.Append(")");
            }
            return s.ToString();
        }

        //========================
    }

    #region TreatmentCodeItem Class

    /// <summary>
    /// Items sort by itemName. Null sorts first, and comparing with an object of another type
    /// throws ArgumentException.
    /// </summary>
    public class TreatmentCodeItem : IComparable
    {
        public string priceGUID;
        public string itemName;
        public int treatmentCodeID;
        public SurfacePickerTypes _surfacePickerTypes;

        public override string ToString()
        {
            return itemName;
        }


        #region IComparable Members

        public int CompareTo(object obj)
        {
            if (obj == null)
            {
                return 1;
            }
            else
            {
                if (!(obj is TreatmentCodeItem))
                {
                    throw new ArgumentException();
                }
            }
            TreatmentCodeItem otherInstance = (TreatmentCodeItem)obj;
            // This throws when this item's itemName is null.
            return itemName.CompareTo(otherInstance.itemName);
        }

        #endregion
    }
    #endregion

    #region FilterClass

    public class Filtering
    {
        public Filtering()
        {
        }

        /// <summary>
        /// Unlike the PriceListData version, this one uses only the first matching treatment code
        /// and puts its ID, not its name, into selText. The prefix is written even when nothing
        /// matches, so that case returns "PriceGUID IN (" with no closing bracket.
        /// </summary>
        public string GetTreatmentCodeFilter1(string criteria, ref DataSet _priceListTables, ref string selText)
        {
            StringBuilder s = new StringBuilder();
            bool first = true;
            s.Append("PriceGUID IN (");
            string escapedCriteria = criteria == null ? null : criteria.Replace("'", "''");
            //First get the specified treatmentcodes from DataTable TreatmentCode and store the rows in a DataRow object
            //That have the specified text in Fillname.
            DataRow[] rows = _priceListTables.Tables["TreatmentCode"].Select("FullName LIKE '%" + escapedCriteria + "%'");
            if (rows != null && rows.Length != 0)
            {
                //Store the first treatmentcode selected in selText
                selText = rows[0]["TreatmentCodeID"].ToString();
                //Specify a RowFilter to get the relevent Rows in lnkPriceTreatmentCode DataTable
                _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.BeginInit();
                _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.RowFilter = "TreatmentCode_ID = " + rows[0]["TreatmentCodeID"];
                _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.EndInit();
                //Get the prices linked to specified treatmentcode connected to the Pricelist
                //Append the pricelist
                if (_priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.Count == 1)
                {
                    s.Append(_priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView[0]["Price_ID"]);
                }
                else
                {
                    foreach (DataRowView row in _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView)
                    {
                        if (first)
                        {
                            s.Append(row["Price_ID"].ToString());
                            first = false;
                        }
                        else
                        {
                            s.Append(",");
                            s.Append(row["Price_ID"].ToString());
                        }
                    }
                }
                s.Append(")");
            }
            return s.ToString();
        }

        public string GetTreatmentCodeFilter(string criteria, ref DataSet _priceListTables, ref string selText)
        {
            StringBuilder s = new StringBuilder();
            bool first = true;
            string escapedCriteria = criteria == null ? null : criteria.Replace("'", "''");
            //First get the specified treatmentcodes from DataTable TreatmentCode and store the rows in a DataRow object
            //That have the specified text in Fillname.
            DataRow[] rows = _priceListTables.Tables["TreatmentCode"].Select("FullName LIKE '%" + escapedCriteria + "%'");
            if (rows != null && rows.Length != 0)
            {
                s.Append("PriceGUID IN (");
                //Store the first treatmentcode selected in selText
                selText = rows[0]["TreatmentCodeID"].ToString();
                //Specify a RowFilter to get the relevent Rows in lnkPriceTreatmentCode DataTable
                _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.BeginInit();
                _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.RowFilter = "TreatmentCode_ID = " + rows[0]["TreatmentCodeID"];
                _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.EndInit();
                //Get the prices linked to specified treatmentcode connected to the Pricelist
                //Append the pricelist
                if (_priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView.Count == 1)
                {
                    s.Append(_priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView[0]["Price_ID"]);
                }
                else
                {
                    foreach (DataRowView row in _priceListTables.Tables["lnkPriceTreatmentCode"].DefaultView)
                    {
                        if (first)
                        {
                            s.Append(row["Price_ID"].ToString());
                            first = false;
                        }
                        else
                        {
                            s.Append(",");
                            s.Append(row["Price_ID"].ToString());
                        }
                    }
                }
                s.Append(")");
            }
            return s.ToString();
        }
    }
    #endregion
}
