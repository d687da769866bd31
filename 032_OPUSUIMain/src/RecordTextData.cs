/*
 * Loads, filters, edits and saves the record-text rows and the treatment-code lookup tables behind
 * the record text form, all fetched from and saved through the main web service. The constructor
 * picks a price list GUID from a stored setting or from the service, stores it on the form's UI
 * state and then loads both data sets; later loads read that GUID and the insurance list GUID back
 * from the form. Insert and copy methods add rows to the RecordTextView table, SetDataSource
 * filters that table and the TreatmentCode table and binds them to the grid and dropdown, and
 * SaveData validates the changes, sends only changed rows to the service and merges what comes
 * back. Each row keeps its chosen events as one integer in EventValue, built from flag values
 * shown in a checked list box. FillEventsWindow and SetEventsChecked must agree on item order.
 */
namespace OPUS.UI.Main
{
    using Infragistics.Win.UltraWinGrid;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI.Components;
    using OPUS.UI.General;
    using System;
    using System.Data;
    using System.Windows.Forms;

    /// <summary>
    /// Holds two DataSets for one frmRecordText instance: the lookup tables (including
    /// TreatmentCode) and the editable record-text rows. It reads and writes shared state on the
    /// form's RecTextUI object.
    /// </summary>
    public class RecordTextData
    {
        /// <summary>
        /// Lookup tables, replaced as a whole by LoadDataSets, LoadTableOnly and
        /// RefreshRecordTextTables. It is internal, so other code in the assembly can reach it
        /// without the property.
        /// </summary>
        internal DataSet _recordTextTables = new DataSet();
        /// <summary>
        /// Editable rows. Some methods address the table as Tables[0] and others by the name
        /// RecordTextView, so both must reach the same table.
        /// </summary>
        private DataSet _recordTextDataSet = new DataSet();
        private frmRecordText _form;
        private DataView _treatmentCodeView;
        private DataView _recordTextView;
        /// <summary>
        /// Set only by the four-row branch of InsertSurfaceRelated; after that call it holds the
        /// GUID of the fourth row created, not the returned first one.
        /// </summary>
        internal Guid _newRowGuid;
        /// <summary>
        /// Setting group code passed to OpusSetting.GetSetting to read the stored price list GUID.
        /// </summary>
        private const int PRICELIST_GROUPCODE = 8002;

        public RecordTextData(frmRecordText form)
        {
            this._form = form;
            try
            {
                string priceListGUID;
                // A stored value of either DBNull or null counts as missing, and the service's
                // latest price list by date is used instead.
                object storedPriceListGUID = new OpusSetting(false).GetSetting(PRICELIST_GROUPCODE, 1);
                if ((storedPriceListGUID == DBNull.Value) || (storedPriceListGUID == null))
                {
                    priceListGUID = OpusGlobal.Instance().MainWebService.GetLatestPriceListByDate(1).ToString();
                }
                else
                {
                    // The cast requires the stored setting to be a string; any other type throws
                    // InvalidCastException, which the catch rethrows.
                    priceListGUID = (string) storedPriceListGUID;
                }
                // This must be stored before LoadDataSets runs, because LoadDataSets reads the
                // GUID back from the form rather than taking it as a parameter.
                this._form.RecTextUI._selectedPriceListGUID = priceListGUID;
                this.LoadDataSets(form);
            }
            catch
            {
                throw;
            }
        }

        public DataSet RecordTextTables
        {
            get
            {
                return this._recordTextTables;
            }
            set
            {
                this._recordTextTables = value;
            }
        }

        public DataSet RecordTextDataSet
        {
            get
            {
                return this._recordTextDataSet;
            }
            set
            {
                this._recordTextDataSet = value;
            }
        }

        public void InsertEvent(string treatmentGUID, int eventID)
        {
            // If no row has this GUID, rowArray[0] throws IndexOutOfRangeException. The event ID
            // is added to the current value, with DBNull treated as 0. For example, EventValue
            // 0x40 plus eventID 0x400 gives 0x440.
            DataRow[] rowArray = this._recordTextDataSet.Tables[0].Select("TreatmentGUID = '" + treatmentGUID + "'");
            DataRow dr = rowArray[0];
            int result = 0;
            if (dr["EventValue"] != DBNull.Value)
            {
                result = int.Parse(dr["EventValue"].ToString());
            }
            dr["EventValue"] = result + eventID;
        }

        public System.Guid InsertNonSurfaceRelated(int treatmentCodeID)
        {
            // Adds one row with SurfaceIndex 0 and empty text. The GUID is read back from the row
            // before it is added, so the returned value is exactly the stored key.
            DataRow row = this._recordTextDataSet.Tables["RecordTextView"].NewRow();
            row["TreatmentGUID"] = System.Guid.NewGuid();
            row["TreatmentCode_ID"] = treatmentCodeID;
            row["UseInSchedular"] = 0;
            row["SurfaceIndex"] = 0;
            row["Text"] = "";
            System.Guid guid2 = new System.Guid(row["TreatmentGUID"].ToString());
            this._recordTextDataSet.Tables["RecordTextView"].Rows.Add(row);
            return guid2;
        }

        public System.Guid InsertSurfaceRelated(int treatmentCodeID)
        {
            System.Guid empty = System.Guid.Empty;
            // In four-row mode, four rows are created with SurfaceIndex 1, 2, 4 and 8, one per
            // pass. Every row's Parent_GUID is the first row's GUID, so the first row is its own
            // parent, and the first row's GUID is returned.
            if (this._form.RecTextUI._fourRows)
            {
                // The four surface indexes are distinct single bits.
                int[] numArray = new int[] { 1, 2, 4, 8 };
                System.Guid guid2 = System.Guid.Empty;
                for (byte i = 0; i < 4; i = (byte) (i + 1))
                {
                    DataRow row = this._recordTextDataSet.Tables["RecordTextView"].NewRow();
                    this._newRowGuid = System.Guid.NewGuid();
                    // guid2 is assigned only on the first pass, so later rows point back to the
                    // first row instead of to themselves.
                    if (guid2 == System.Guid.Empty)
                    {
                        guid2 = this._newRowGuid;
                    }
                    row["TreatmentGUID"] = this._newRowGuid;
                    row["Enterprise_ID"] = DBNull.Value;
                    row["Business_ID"] = DBNull.Value;
                    row["Material_GUID"] = DBNull.Value;
                    row["TreatmentCode_ID"] = treatmentCodeID;
                    row["UseInSchedular"] = 0;
                    row["SurfaceIndex"] = numArray[i];
                    row["Text"] = "";
                    row["Parent_GUID"] = guid2;
                    // empty is likewise set only once, so the return value equals the first row's
                    // GUID, the same value as guid2.
                    if (empty == System.Guid.Empty)
                    {
                        empty = new System.Guid(row["TreatmentGUID"].ToString());
                    }
                    this._recordTextDataSet.Tables["RecordTextView"].Rows.Add(row);
                }
                return empty;
            }
            // Single-row path: one row with SurfaceIndex 0 and no Parent_GUID assigned; its own
            // GUID is returned.
            DataRow newRow = this._recordTextDataSet.Tables["RecordTextView"].NewRow();
            newRow["TreatmentGUID"] = System.Guid.NewGuid();
            newRow["Enterprise_ID"] = DBNull.Value;
            newRow["Business_ID"] = DBNull.Value;
            newRow["Material_GUID"] = DBNull.Value;
            newRow["TreatmentCode_ID"] = treatmentCodeID;
            newRow["UseInSchedular"] = 0;
            newRow["SurfaceIndex"] = 0;
            newRow["Text"] = "";
            if (empty == System.Guid.Empty)
            {
                empty = new System.Guid(newRow["TreatmentGUID"].ToString());
            }
            this._recordTextDataSet.Tables["RecordTextView"].Rows.Add(newRow);
            return empty;
        }

        public void FillCmbGroups(eTreatmentCodeType type)
        {
            // This is the table's shared DefaultView. The filter and sort stay on it after this
            // method returns, and FillGroupWindow and SetDataSource refilter the same view, so any
            // control bound to it (GroupDropDown after SetDataSource) changes too.
            DataView view = this._recordTextTables.Tables["TreatmentCode"].DefaultView;
            view.RowFilter = "Type = " + ((int) type).ToString();
            view.Sort = "FullName";
            TreatmentCodeItem item = null;
            this._form.cmbGroup.Items.Clear();
            // The leading "All" entry has ID -1. SetDataSource adds a code filter only for IDs
            // above 0, so choosing this entry shows every code of the category.
            item = new TreatmentCodeItem {
                itemName = OPUS.UI.General.Properties.Resources.ResText_All,
                treatmentCodeID = -1
            };
            this._form.cmbGroup.Items.Add(item);
            // Code 24600 is listed only in the Lanvidex build. checkOptionalValue also exempts
            // 24600 from the price list requirement.
            bool isLanvidexBuild = OpusGlobal.Instance().App.Build == OpusBuild.Lanvidex;
            for (int i = 0; i < view.Count; i++)
            {
                item = new TreatmentCodeItem {
                    treatmentCodeID = (int) view[i]["TreatmentCodeID"],
                    itemName = view[i]["FullName"].ToString()
                };
                if (isLanvidexBuild || (item.treatmentCodeID != 24600))
                {
                    this._form.cmbGroup.Items.Add(item);
                }
            }
            if (this._form.cmbGroup.Items.Count > 0)
            {
                // The flag is true only while the selection is being set here and is false again
                // afterwards.
                this._form.RecTextUI._loadingCmbGroupData = true;
                this._form.cmbGroup.SelectedIndex = 0;
                this._form.RecTextUI._loadingCmbGroupData = false;
            }
        }

        public void FillEventsWindow(CheckedListBox listBox, PaintStyle oCode)
        {
            // Builds a temporary table of (flag value, label) rows in display order and then turns
            // each row into a TreatmentEvent item. SetEventsChecked ticks items by position, so
            // this order and the position checks there must stay in step.
            listBox.Items.Clear();
            int num = 0;
            DataTable table = new DataTable();
            table.Columns.Add("EventID", num.GetType());
            table.Columns.Add("EventName", "".GetType());
            // For the Treat category the 0x40 entry comes first, which moves every later entry
            // down one position.
            if (this._form.RecTextUI.Category == eTreatmentCodeType.Treat)
            {
                table.Rows.Add(new object[] { 0x40, Properties.Resources.ResText_AutoReg });
            }
            // The six root-area styles get only the reset entry, plus the final journal entry;
            // every other style goes to the else branch.
            if ((((oCode == PaintStyle.RootArea) || (oCode == PaintStyle.RootArea2)) || ((oCode == PaintStyle.RootArea3) || (oCode == PaintStyle.RootArea4))) || ((oCode == PaintStyle.RootArea5) || (oCode == PaintStyle.RootArea6)))
            {
                table.Rows.Add(new object[] { 0x80, Properties.Resources.Reset_Obs_Graphics });
            }
            else
            {
                if (oCode == PaintStyle.Extraction)
                {
                    table.Rows.Add(new object[] { 1, Properties.Resources.UpdateLastEx });
                    table.Rows.Add(new object[] { 2, Properties.Resources.UpdateNextRecall });
                    table.Rows.Add(new object[] { 0x20, Properties.Resources.UpdateLastBW });
                    table.Rows.Add(new object[] { 0x100, Properties.Resources.UpdateNotStat });
                }
                // The flag 0x20 appears under both Extraction and the photo styles, but a single
                // style matches only one of these branches, so it is never listed twice.
                if ((oCode == PaintStyle.PhotoXray) || (oCode == PaintStyle.PhotoOpgXray))
                {
                    table.Rows.Add(new object[] { 4, Properties.Resources.UpdateLastXray });
                    table.Rows.Add(new object[] { 8, Properties.Resources.UpdateLastOPG });
                    table.Rows.Add(new object[] { 0x10, Properties.Resources.UpdateLastCEPH });
                    table.Rows.Add(new object[] { 0x20, Properties.Resources.UpdateLastBW });
                }
                if ((oCode == PaintStyle.Examined) || (oCode == PaintStyle.NoExamined))
                {
                    table.Rows.Add(new object[] { 2, Properties.Resources.UpdateNextRecall });
                    if (oCode == PaintStyle.Examined)
                    {
                        table.Rows.Add(new object[] { 0x80, Properties.Resources.Reset_Obs_Graphics });
                        // The 0x800 entry is added only for Examined and only when the app's
                        // country is Portugal, so it becomes the third item in that case.
                        if (OpusGlobal.Instance().App.Country == OpusCountry.Portugal)
                        {
                            table.Rows.Add(new object[] { 0x800, Properties.Resources.Event_FluorineCoating });
                        }
                    }
                }
                if (oCode == PaintStyle.Root)
                {
                    table.Rows.Add(new object[] { 0x80, Properties.Resources.Reset_Obs_Graphics });
                }
            }
            // Added for every style, after all others, so it is always the last item;
            // SetEventsChecked checks it at Items.Count - 1.
            table.Rows.Add(new object[] { 0x400, Properties.Resources.JournalFinished });
            if (table.Rows != null)
            {
                foreach (DataRow row in table.Rows)
                {
                    TreatmentEvent item = new TreatmentEvent {
                        EventID = (int) row["EventID"],
                        EventName = row["EventName"].ToString()
                    };
                    listBox.Items.Add(item);
                }
            }
        }

        /// <summary>
        /// Sorts every code of the given type into one of four list boxes, in this order of
        /// precedence: surface-related, then tooth-related, then ortho (only for the Correct and
        /// OrthoTreat types), then other. Code 24500 is in both the surface and tooth lists, so it
        /// lands in the surface list.
        /// </summary>
        public void FillGroupWindow(frmGroups frm, eTreatmentCodeType type)
        {
            frm.SurfaceRelatedListBox.Items.Clear();
            frm.NonSurfaceRelatedListBox.Items.Clear();
            frm.OtherCategoryListBox.Items.Clear();
            frm.OrthoCategoryListBox.Items.Clear();
            // Only RowFilter is set, so the shared view keeps whatever Sort was last set on it,
            // such as FullName from FillCmbGroups.
            DataView view = this._recordTextTables.Tables["TreatmentCode"].DefaultView;
            view.RowFilter = "Type = " + ((int) type).ToString();
            TreatmentCodeItem item = null;
            for (int i = 0; i < view.Count; i++)
            {
                item = new TreatmentCodeItem {
                    treatmentCodeID = (int) view[i]["TreatmentCodeID"],
                    itemName = view[i]["FullName"].ToString()
                };
                if (this.IsSurfaceRelated(item.treatmentCodeID))
                {
                    frm.SurfaceRelatedListBox.Items.Add(item);
                }
                else if (this.IsToothRelated(item.treatmentCodeID))
                {
                    frm.NonSurfaceRelatedListBox.Items.Add(item);
                }
                else if ((type == eTreatmentCodeType.Correct) || (type == eTreatmentCodeType.OrthoTreat))
                {
                    frm.OrthoCategoryListBox.Items.Add(item);
                }
                else
                {
                    frm.OtherCategoryListBox.Items.Add(item);
                }
            }
        }

        /// <summary>
        /// Finds the first non-deleted row with the given GUID by a linear scan. It copies the row
        /// under a new GUID and treatment code and, if asked, deletes the source. If no row
        /// matches, it shows an error and returns Guid.Empty.
        /// </summary>
        public System.Guid CopyToNewTreatmentCode(System.Guid TreatmentGUID, int newTreatmentCodeID, bool deleteOriginal)
        {
            DataRow row = null;
            DataRow sourceRow = null;
            int index = 0;
            System.Guid guid = System.Guid.Empty;
            while (index < this._recordTextDataSet.Tables["RecordTextView"].Rows.Count)
            {
                row = this._recordTextDataSet.Tables["RecordTextView"].Rows[index];
                // RowState is tested first because reading a field of a Deleted row throws
                // DeletedRowInaccessibleException. Rows with a null GUID are skipped before the
                // cast to Guid.
                if (((row.RowState != DataRowState.Deleted) && (row["TreatmentGUID"] != DBNull.Value)) && (((System.Guid) row["TreatmentGUID"]) == TreatmentGUID))
                {
                    sourceRow = row;
                    break;
                }
                index++;
            }
            if (sourceRow == null)
            {
                UserMessage.ShowError("Kunde inte kopiera vald rad!");
                return System.Guid.Empty;
            }
            DataRow newRow = this._recordTextDataSet.Tables["RecordTextView"].NewRow();
            // All columns are copied; only TreatmentGUID and TreatmentCode_ID are overwritten
            // below, so fields such as Parent_GUID, Text and EventValue keep the source's values.
            newRow.ItemArray = sourceRow.ItemArray;
            guid = System.Guid.NewGuid();
            newRow["TreatmentGUID"] = guid;
            newRow["TreatmentCode_ID"] = newTreatmentCodeID;
            this._recordTextDataSet.Tables["RecordTextView"].Rows.Add(newRow);
            if (deleteOriginal)
            {
                // Delete removes a row that was still in the Added state outright, and marks any
                // other row Deleted so the next save sends the deletion.
                sourceRow.Delete();
            }
            return guid;
        }

        /// <summary>
        /// Removes every locally Added row, then calls AcceptChanges on the whole set, so the
        /// remaining rows become Unchanged and rows marked Deleted are dropped. SaveData calls it
        /// after the changes have already been sent.
        /// </summary>
        private void DeleteAddedRecords(DataSet ds)
        {
            DataTable table = ds.Tables["RecordTextView"];
            // The returned array is separate from the Rows collection, so removing rows from the
            // table does not disturb this loop.
            DataRow[] rowArray = table.Select("", "", DataViewRowState.Added);
            for (int i = 0; i < rowArray.Length; i++)
            {
                DataRow row = rowArray[i];
                table.Rows.Remove(row);
            }
            ds.AcceptChanges();
        }

        /// <summary>
        /// Marks as deleted each row in the server's result whose TreatmentGUID, compared as a
        /// string, matches any row in the first table of the second set. It does nothing when
        /// fromServer is null.
        /// </summary>
        private void DeleteModifiedRecords(DataSet fromServer, DataSet changes)
        {
            if (fromServer != null)
            {
                foreach (DataRow row in fromServer.Tables[0].Select())
                {
                    foreach (DataRow changedRow in changes.Tables[0].Select())
                    {
                        if (row["TreatmentGUID"].ToString().Equals(changedRow["TreatmentGUID"].ToString()))
                        {
                            row.Delete();
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Calls Update on activated grid rows so that pending cell edits are written to the bound
        /// DataRow before SaveData collects changes.
        /// </summary>
        private void endGridEditMode()
        {
            for (int i = 0; i < this._form.RecordTextGrid.UltraGrid.Rows.Count; i++)
            {
                if (this._form.RecordTextGrid.UltraGrid.Rows[i].Activated)
                {
                    this._form.RecordTextGrid.UltraGrid.Rows[i].Update();
                }
            }
        }

        /// <summary>
        /// Returns false at the first changed, non-deleted row whose TreatmentCode_ID or Text is
        /// DBNull, empty or only whitespace. It returns true when nothing has changed.
        /// </summary>
        private bool checkNecessaryValues()
        {
            DataSet changes = this._recordTextDataSet.GetChanges();
            if (changes != null)
            {
                for (int i = 0; i < changes.Tables[0].Rows.Count; i++)
                {
                    DataRow row = changes.Tables[0].Rows[i];
                    // Deleted rows are skipped; their current values can't be read, and they need
                    // no checking.
                    if (row.RowState != DataRowState.Deleted)
                    {
                        if ((row["TreatmentCode_ID"] == DBNull.Value) || (row["Text"] == DBNull.Value))
                        {
                            return false;
                        }
                        if ((row["Text"].ToString().Trim() == "") || (row["TreatmentCode_ID"].ToString().Trim() == ""))
                        {
                            return false;
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Returns false when any changed, non-deleted row has no PriceListGUID, unless its code is
        /// 24600. For example, code 24600 with a null PriceListGUID passes, while code 11000 with a
        /// null PriceListGUID fails. A row with a null code also needs a price list.
        /// </summary>
        private bool checkOptionalValue()
        {
            DataSet changes = this._recordTextDataSet.GetChanges();
            if (changes != null)
            {
                for (int i = 0; i < changes.Tables[0].Rows.Count; i++)
                {
                    DataRow row = changes.Tables[0].Rows[i];
                    // The DBNull test on TreatmentCode_ID comes before the int cast, so a null
                    // code never reaches the cast.
                    if ((row.RowState != DataRowState.Deleted) && ((row["TreatmentCode_ID"] == DBNull.Value) || (((int) row["TreatmentCode_ID"]) != 24600)) && (row["PriceListGUID"] == DBNull.Value))
                    {
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Fixed set of codes counted as surface-related. FillGroupWindow uses it to choose the
        /// list box.
        /// </summary>
        public bool IsSurfaceRelated(int treatmentCodeID)
        {
            switch (treatmentCodeID)
            {
                case 11000:
                case 11001:
                case 11002:
                case 11003:
                case 11004:
                case 11005:
                case 11006:
                case 24500:
                case 25100:
                case 26000:
                case 26100:
                case 29600:
                case 29700:
                case 29800:
                case 29850:
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Fixed set of codes counted as tooth-related. Code 24500 is also surface-related, and
        /// FillGroupWindow tests surface first.
        /// </summary>
        private bool IsToothRelated(int treatmentCodeID)
        {
            switch (treatmentCodeID)
            {
                case 10400:
                case 10500:
                case 10600:
                case 10700:
                case 12100:
                case 12400:
                case 12401:
                case 12402:
                case 12403:
                case 12600:
                case 20450:
                case 24400:
                case 24500:
                case 26200:
                case 26300:
                case 26400:
                case 26500:
                case 26600:
                case 28000:
                case 28200:
                case 28300:
                case 29400:
                    return true;
            }
            return false;
        }

        public void LoadDataSets(frmRecordText form)
        {
            // Guid.Empty.ToString() is 36 characters long, so any shorter value, including an
            // empty string, is replaced by the default price list. A null value throws
            // NullReferenceException here.
            if (form.RecTextUI._selectedPriceListGUID.Length < System.Guid.Empty.ToString().Length)
            {
                form.RecTextUI._selectedPriceListGUID = OpusGlobal.Instance().MainWebService.GetDefaultPriceListGUID(1).ToString();
            }
            // The insurance list GUID is fetched again on every load.
            form.RecTextUI._selectedInsuranceListGUID = OpusGlobal.Instance().MainWebService.GetLatestPriceListByDate(2).ToString();
            // Both sets are replaced outright, so any unsaved changes are discarded.
            this._recordTextTables = OpusGlobal.Instance().MainWebService.GetRecordTextTables(form.RecTextUI._selectedPriceListGUID, form.RecTextUI._selectedInsuranceListGUID);
            this._recordTextDataSet = OpusGlobal.Instance().MainWebService.GetRecordTextView(form.RecTextUI._selectedPriceListGUID);
        }

        /// <summary>
        /// Same GUID handling as LoadDataSets, but only the lookup tables are reloaded; the
        /// editable rows and their pending changes are kept.
        /// </summary>
        public void LoadTableOnly(frmRecordText form)
        {
            if (form.RecTextUI._selectedPriceListGUID.Length < System.Guid.Empty.ToString().Length)
            {
                form.RecTextUI._selectedPriceListGUID = OpusGlobal.Instance().MainWebService.GetDefaultPriceListGUID(1).ToString();
            }
            form.RecTextUI._selectedInsuranceListGUID = OpusGlobal.Instance().MainWebService.GetLatestPriceListByDate(2).ToString();
            this._recordTextTables = OpusGlobal.Instance().MainWebService.GetRecordTextTables(form.RecTextUI._selectedPriceListGUID, form.RecTextUI._selectedInsuranceListGUID);
        }

        /// <summary>
        /// Reloads both sets with the GUIDs already on the form, with no length check and no new
        /// insurance lookup. Unsaved changes are discarded.
        /// </summary>
        public void RefreshRecordTextTables()
        {
            try
            {
                OpusGlobal instance = OpusGlobal.Instance();
                this._recordTextTables = instance.MainWebService.GetRecordTextTables(this._form.RecTextUI._selectedPriceListGUID, this._form.RecTextUI._selectedInsuranceListGUID);
                this._recordTextDataSet = instance.MainWebService.GetRecordTextView(this._form.RecTextUI._selectedPriceListGUID);
            }
            catch
            {
                throw;
            }
        }

        public void RemoveAllEvents(string treatmentGUID)
        {
            // Setting the value to 0 clears every event flag. A GUID with no row throws
            // IndexOutOfRangeException.
            DataRow[] rowArray = this._recordTextDataSet.Tables[0].Select("TreatmentGUID = '" + treatmentGUID + "'");
            DataRow row = rowArray[0];
            row["EventValue"] = 0;
        }

        public void RemoveEvent(string treatmentGUID, int eventID)
        {
            DataRow[] rowArray = this._recordTextDataSet.Tables[0].Select("TreatmentGUID = '" + treatmentGUID + "'");
            DataRow row = rowArray[0];
            // The cast throws if EventValue is DBNull. The event ID is subtracted, for example
            // 0x440 minus 0x400 gives 0x40.
            int eventValue = (int) row["EventValue"];
            row["EventValue"] = eventValue - eventID;
        }

        public void SaveData()
        {
            try
            {
                // Commits the active row and pushes grid edits into the DataSet, so the checks
                // below and GetChanges see them.
                this._form.RecordTextGrid.UltraGrid.PerformAction(UltraGridAction.CommitRow);
                this._form.RecordTextGrid.UltraGrid.UpdateData();
                // _checkCells controls both checks. Missing mandatory values stop the save with a
                // message. A missing price list only asks a question: Yes switches to tabPage4
                // when there is more than one tab, and the save goes on whatever the answer.
                if (this._form.RecTextUI._checkCells && !this.checkNecessaryValues())
                {
                    UserMessage.ShowInformation(string.Format(Properties.Resources.frmRecordTexts_PreWarnMandatoryColumns, Properties.Resources.frmRecordTexts_Col_Group, Properties.Resources.frmRecordTexts_Col_Text));
                }
                else
                {
                    if (this._form.RecTextUI._checkCells && !this.checkOptionalValue())
                    {
                        if (UserMessage.ShowQuestion(string.Format(Properties.Resources.frmRecordTexts_PreQuestionPriceList, Properties.Resources.frmRecordTexts_Col_TreartmentLists, Properties.Resources.frmRecordTexts_tabPage4_Text)) == DialogResult.Yes)
                        {
                            if (this._form.RecordTextTabControl.TabCount > 1)
                            {
                                this._form.RecordTextTabControl.SelectTab("tabPage4");
                            }
                        }
                    }
                    this.endGridEditMode();
                    // Changes are collected after the grid edit mode ends, so edits in the active
                    // row are included.
                    DataSet changes = this._recordTextDataSet.GetChanges();
                    DataSet dataSet = this._recordTextTables.GetChanges();
                    DataSet fromServer = null;
                    if (changes != null)
                    {
                        // Only changed rows are sent, and the returned DataSet may be null.
                        fromServer = OpusGlobal.Instance().MainWebService.SaveRecordTextDynamic(changes);
                        // Order: the local Added rows are dropped and the rest accepted, the
                        // server rows matching local GUIDs are marked deleted, the result is
                        // merged with preserveChanges true, and the final AcceptChanges leaves no
                        // pending changes, so the same edits aren't sent again.
                        this.DeleteAddedRecords(this._recordTextDataSet);
                        this.DeleteModifiedRecords(fromServer, this._recordTextDataSet);
                        if (fromServer != null)
                        {
                            this._recordTextDataSet.Merge(fromServer, true);
                        }
                        this._recordTextDataSet.AcceptChanges();
                    }
                    if (dataSet != null)
                    {
                        dataSet = OpusGlobal.Instance().MainWebService.SaveRecordTextDynamic(dataSet);
                        // Local edits to the lookup tables are rolled back before the merge, and
                        // preserveChanges false lets the server's returned values replace local
                        // ones.
                        this._recordTextTables.RejectChanges();
                        if (dataSet != null)
                        {
                            this._recordTextTables.Merge(dataSet, false);
                        }
                        this._recordTextTables.AcceptChanges();
                    }
                    this._form.RecordTextGrid.UltraGrid.Refresh();
                    // The save button is disabled only after a run that passed the mandatory check
                    // and threw no exception.
                    this._form.CmdSave.Enabled = false;
                }
            }
            catch (Exception exception)
            {
                // A message that names this foreign-key constraint gets a dedicated text, and any
                // other message is shown as it is. Errors are shown rather than rethrown, so
                // callers cannot tell that the save failed.
                if (exception.Message.Contains("FK_lnkTreatmentList_Treatment_GUID"))
                {
                    UserMessage.ShowError(Properties.Resources.frmRecordTexts_ConnectedToTreatmentList);
                }
                else
                {
                    UserMessage.ShowError(exception.Message);
                }
            }
        }

        public void SetDataSource(eTreatmentCodeType _category)
        {
            // Reads the code selected in the group combo; with no selection it stays -1 and no
            // code filter is added.
            int treatmentCodeID = -1;
            if ((this._form.cmbGroup.Items.Count > 0) && (this._form.cmbGroup.SelectedIndex != -1))
            {
                treatmentCodeID = ((TreatmentCodeItem) this._form.cmbGroup.SelectedItem).treatmentCodeID;
            }
            this._recordTextView = this._recordTextDataSet.Tables["RecordTextView"].DefaultView;
            // Reassigning RowFilter replaces any earlier filter on this shared view. With a
            // selected code, the filter becomes "Type = n AND TreatmentCode_ID = m".
            this._recordTextView.RowFilter = "Type = " + ((int) _category).ToString();
            if (treatmentCodeID > 0)
            {
                this._recordTextView.RowFilter = this._recordTextView.RowFilter + " AND TreatmentCode_ID = " + treatmentCodeID.ToString();
            }
            this._form.RecordTextGrid.UltraGrid.DataSource = this._recordTextView;
            // The same TreatmentCode default view that FillCmbGroups and FillGroupWindow refilter;
            // here it is filtered by category only, and its sort is left unchanged.
            this._treatmentCodeView = this._recordTextTables.Tables["TreatmentCode"].DefaultView;
            this._treatmentCodeView.RowFilter = "Type = " + ((int) _category).ToString();
            this._form.GroupDropDown.DataSource = this._treatmentCodeView;
            // Only rows the grid has not filtered out get InsertEvents.
            foreach (UltraGridRow row in this._form.RecTextUI.GrdHandler.RecordTextGrid.UltraGrid.Rows)
            {
                if (!row.IsFilteredOut)
                {
                    this._form.RecTextUI.GrdHandler.InsertEvents(row);
                }
            }
        }

        /// <summary>
        /// Reads the row's EventValue, ticks list items by position for the given style, and relies
        /// on the order FillEventsWindow used. Any failure while reading, such as no matching row,
        /// leaves the value at 0, so nothing is ticked. For example, Extraction with 0x21 ticks
        /// positions 0 and 2.
        /// </summary>
        public void SetEventsChecked(CheckedListBox listBox, string treatmentGUID, PaintStyle oCode)
        {
            int result = 0;
            try
            {
                // A DBNull value gives an empty string and is skipped; TryParse leaves 0 for text
                // it cannot parse.
                if (!this._recordTextDataSet.Tables[0].Select("TreatmentGUID = '" + treatmentGUID + "'")[0]["EventValue"].ToString().Equals(""))
                {
                    int.TryParse(this._recordTextDataSet.Tables[0].Select("TreatmentGUID = '" + treatmentGUID + "'")[0]["EventValue"].ToString(), out result);
                }
            }
            catch (Exception)
            {
            }
            if (oCode == PaintStyle.Extraction)
            {
                if ((result & 1) != 0)
                {
                    listBox.SetItemChecked(0, true);
                }
                if ((result & 2) != 0)
                {
                    listBox.SetItemChecked(1, true);
                }
                if ((result & 0x20) != 0)
                {
                    listBox.SetItemChecked(2, true);
                }
                if ((result & 0x100) != 0)
                {
                    listBox.SetItemChecked(3, true);
                }
            }
            // Because of the else, the Treat-category checks below run only for styles that are
            // not photo styles.
            if ((oCode == PaintStyle.PhotoXray) || (oCode == PaintStyle.PhotoOpgXray))
            {
                if ((result & 4) != 0)
                {
                    listBox.SetItemChecked(0, true);
                }
                if ((result & 8) != 0)
                {
                    listBox.SetItemChecked(1, true);
                }
                if ((result & 0x10) != 0)
                {
                    listBox.SetItemChecked(2, true);
                }
                if ((result & 0x20) != 0)
                {
                    listBox.SetItemChecked(3, true);
                }
            }
            else if (this._form.RecTextUI.Category == eTreatmentCodeType.Treat)
            {
                if ((result & 0x40) != 0)
                {
                    listBox.SetItemChecked(0, true);
                }
                // Position 1 is ticked for the reset flag only on root-area styles, where
                // FillEventsWindow places it after the 0x40 entry.
                if (((((oCode == PaintStyle.RootArea) || (oCode == PaintStyle.RootArea2)) || ((oCode == PaintStyle.RootArea3) || (oCode == PaintStyle.RootArea4))) || ((oCode == PaintStyle.RootArea5) || (oCode == PaintStyle.RootArea6))) && ((result & 0x80) != 0))
                {
                    listBox.SetItemChecked(1, true);
                }
            }
            if (oCode == PaintStyle.Examined)
            {
                if ((result & 2) != 0)
                {
                    listBox.SetItemChecked(0, true);
                }
                if ((result & 0x80) != 0)
                {
                    listBox.SetItemChecked(1, true);
                }
                if ((result & 0x800) != 0)
                {
                    listBox.SetItemChecked(2, true);
                }
            }
            if (oCode == PaintStyle.Root)
            {
                if ((result & 2) != 0)
                {
                    listBox.SetItemChecked(0, true);
                }
                if ((result & 0x80) != 0)
                {
                    listBox.SetItemChecked(1, true);
                }
            }
            if ((oCode == PaintStyle.NoExamined) && ((result & 2) != 0))
            {
                listBox.SetItemChecked(0, true);
            }
            // The journal flag is checked for every style at the last position, where
            // FillEventsWindow always appends it.
            if ((result & 0x400) != 0)
            {
                listBox.SetItemChecked(listBox.Items.Count - 1, true);
            }
        }
    }
}
