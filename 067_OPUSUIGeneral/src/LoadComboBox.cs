/*
 * Fills WinForms combo boxes and checked list boxes with businesses, employees, enterprises,
 * treatment code types and several kinds of stored lists. Actor loaders clear the control, clone
 * the schema of a cached table from the global DSControlFiller dataset, copy in the rows that pass
 * Active/ActiveLicense and scope filters, optionally append marker rows using the IDs 0, -1 and
 * -2, then sort and bind. List loaders dispatch on a selection enum to a private worker that
 * fetches a DataSet from a web service, puts a None item first, reads a stored default from
 * OpusSetting by group code and selects it. GetBusinesses supplies business IDs to most list
 * loaders by setting a filter on the cached BusinessEmployee table's shared DefaultView.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.Global;
using OPUS.Main;

namespace OPUS.UI.General
{
    /// <summary>
    /// Contains functions to fill combo boxes, to fill a combo box, call one of the static LoadCboXXX functions.
    /// </summary>
    public class LoadComboBox
    {
        /// <summary>
        /// Settings group code passed to GetSetting when the treatment list worker looks up the
        /// stored default list.
        /// </summary>
        public const int TREATMENTLIST_GROUPCODE = 8001;
        /// <summary>
        /// Settings group code read by LoadCboPriceList(cbo, setDefault) to find the stored default
        /// price list.
        /// </summary>
        public const int PRICELIST_GROUPCODE = 8002;
        public const int INSURANCELIST_GROUPCODE = 8003;
        /// <summary>
        /// Has the same value, 8003, as INSURANCELIST_GROUPCODE; LoadCboBookingList passes it to
        /// the booking model worker as the settings group.
        /// </summary>
        public const int BookingModelListGroupcode = 8003;
        /// <summary>
        /// Group code LoadCboBookingListInternet passes instead, so internet booking lists keep
        /// their default under a separate group with the same setting types.
        /// </summary>
        public const int BookingmodellistinternetGroupcode = 8004;
        /// <summary>
        /// Fixed group code the preblock worker always reads, whatever setting type it gets.
        /// </summary>
        public const int PreblockmodellistGroupcode = 8005;
        /// <summary>
        /// Value-member ID of the "(All)" marker row; it equals the businessID value 0 that
        /// LoadCboEmployee treats as "no business filter".
        /// </summary>
        public const int _allID = 0;
        /// <summary>
        /// Value-member ID of the None marker row; callers tell it from real actor IDs by the sign.
        /// </summary>
        public const int _noneID = -1;
        /// <summary>
        /// Value-member ID of the blank marker row; LoadCboEmployee also writes it into Business_ID
        /// of that row.
        /// </summary>
        public const int _emptyID = -2;

        /// <summary>
        /// Loads every enterprise row, with no active filter, optionally adds a blank row, sorts by
        /// company name and selects the first entry; cbo is passed by ref but never reassigned.
        /// </summary>
        public static void LoadCboEnterprise(ref OpusComboBox cbo, bool useEmpty)
        {
            // DataSource must be cleared first, because WinForms refuses to modify Items while a
            // data source is bound.
            cbo.DataSource = null; cbo.Items.Clear();

            OpusGlobal OPUSGlobal = OpusGlobal.Instance();
            DataTable cboTable = null;
            // Clone copies only the schema, so the cached table keeps its rows and the combo gets
            // its own table to add marker rows to.
            cboTable = OPUSGlobal.DSControlFiller.Enterprise.Clone();

            foreach (DSControlFiller.EnterpriseRow enterpriseRow in OPUSGlobal.DSControlFiller.Enterprise.Rows)
            {
                // ImportRow copies each row's values and state into the clone, leaving the source
                // row in the cached table.
                cboTable.ImportRow(enterpriseRow);
            }

            if (useEmpty)
            {
                DataRow newRow = cboTable.NewRow();
                newRow.BeginEdit();
                // The clone keeps the source column's ReadOnly flag; it is cleared on the clone so
                // the marker ID can be written into the new row.
                cboTable.Columns["ActorID"].ReadOnly = false;
                newRow["ActorID"] = _emptyID;
                // An empty name sorts ahead of non-empty names, so with useEmpty the blank row
                // normally lands at index 0 and is the one selected below.
                newRow["CompanyName"] = "";
                newRow.EndEdit();
                cboTable.Rows.Add(newRow);
            }
            // A DataTable binds through its DefaultView, so this sort sets the order the combo
            // shows, e.g. "Beta", "Alpha" and a blank row show as "", "Alpha", "Beta".
            cboTable.DefaultView.Sort = "CompanyName";
            cbo.DataSource = cboTable;
            cbo.DisplayMember = "CompanyName";
            cbo.ValueMember = "ActorID";
            // The guard leaves the selection alone when the table is empty, since SelectedIndex 0
            // on an empty list would throw.
            if (cbo.Items.Count > 0) { cbo.SelectedIndex = 0; }
        }
        /// <summary>
        /// Convenience overload that never adds the None row.
        /// </summary>
        public static void LoadCboBusiness(ref OpusComboBox cbo, bool useAll, bool useEmpty)
        {
            LoadCboBusiness(ref cbo, useAll, false, useEmpty);
        }
        /// <summary>
        /// Same build as the enterprise loader, but only rows with both Active and ActiveLicense
        /// true are copied, and up to three marker rows can be added.
        /// </summary>
        public static void LoadCboBusiness(ref OpusComboBox cbo, bool useAll, bool useNone, bool useEmpty)
        {
            cbo.DataSource = null; cbo.Items.Clear();

            OpusGlobal OPUSGlobal = OpusGlobal.Instance();
            DataTable cboTable = null;
            cboTable = OPUSGlobal.DSControlFiller.Business.Clone();

            foreach (DSControlFiller.BusinessRow businessRow in OPUSGlobal.DSControlFiller.Business.Rows)
            {
                // Both flags must be true; a business that is active but has no active license is
                // left out.
                if (businessRow.Active && businessRow.ActiveLicense)
                {
                    cboTable.ImportRow(businessRow);
                }
            }
            if (useAll)
            {
                DataRow newRow = cboTable.NewRow();
                newRow.BeginEdit();
                cboTable.Columns["ActorID"].ReadOnly = false;
                newRow["ActorID"] = _allID;
                newRow["CompanyName"] = String.Format("({0})", Properties.Resources.ResText_All);
                // Marker rows get both flags set to true, matching every imported row, so code
                // reading these columns sees the same values.
                newRow["Active"] = true;
                newRow["ActiveLicense"] = true;
                newRow.EndEdit();
                cboTable.Rows.Add(newRow);
            }
            if (useNone)
            {
                DataRow newRow = cboTable.NewRow();
                newRow.BeginEdit();
                cboTable.Columns["ActorID"].ReadOnly = false;
                newRow["ActorID"] = _noneID;
                newRow["CompanyName"] = Properties.Resources.ResText_None;
                newRow["Active"] = true;
                newRow["ActiveLicense"] = true;
                newRow.EndEdit();
                cboTable.Rows.Add(newRow);
            }
            if (useEmpty)
            {
                DataRow newRow = cboTable.NewRow();
                newRow.BeginEdit();
                cboTable.Columns["ActorID"].ReadOnly = false;
                newRow["ActorID"] = _emptyID;
                newRow["CompanyName"] = "";
                newRow["Active"] = true;
                newRow["ActiveLicense"] = true;
                newRow.EndEdit();
                cboTable.Rows.Add(newRow);
            }
            // Here the members are set before DataSource and the sort after binding; the reorder
            // still reaches the combo because it is bound to the same DefaultView.
            cbo.DisplayMember = "CompanyName";
            cbo.ValueMember = "ActorID";
            cbo.DataSource = cboTable;
            cboTable.DefaultView.Sort = "CompanyName";

            // Picks the first entry in sorted order, which is not necessarily the "(All)" or None
            // row.
            if (cbo.Items.Count > 0) { cbo.SelectedIndex = 0; }
        }
        /// <summary>
        /// Loads employees for the whole installation when businessID is 0, otherwise only that
        /// business's employees from BusinessEmployee, keyed by Employee_ID instead of ActorID.
        /// </summary>
        public static void LoadCboEmployee(ref OpusComboBox cbo, int businessID, bool useAll = false, bool useNone = false, bool useEmpty = false, bool ShowAll = false)
        {
            cbo.DataSource = null; cbo.Items.Clear();

            OpusGlobal OPUSGlobal = OpusGlobal.Instance();
            DataTable cboTable = null;
            string idCol = "";

            // The chosen branch fixes both the source table and idCol, which later receives the
            // marker IDs and becomes the ValueMember.
            if (businessID == 0)
            {
                idCol = "ActorID";
                cboTable = OPUSGlobal.DSControlFiller.Employee.Clone();
                foreach (DSControlFiller.EmployeeRow employeeRow in OPUSGlobal.DSControlFiller.Employee.Rows)
                {
                    // ShowAll adds employees that are inactive or unlicensed; it works only in
                    // this all-employees branch, and the per-business branch below ignores it.
                    if ((employeeRow.Active && employeeRow.ActiveLicense) | ShowAll)
                    {
                        cboTable.ImportRow(employeeRow);
                    }
                }
            }
            else
            {
                idCol = "Employee_ID";
                cboTable = OPUSGlobal.DSControlFiller.BusinessEmployee.Clone();
                foreach (DSControlFiller.BusinessEmployeeRow businessEmployeeRow in OPUSGlobal.DSControlFiller.BusinessEmployee.Rows)
                {
                    // Rows with a null Business_ID are skipped before the int cast, because
                    // unboxing DBNull to int throws InvalidCastException.
                    if (businessEmployeeRow["Business_ID"] != DBNull.Value)
                    {
                        int currentBusinessID = (int)businessEmployeeRow["Business_ID"];
                        // An employee linked to several businesses has one BusinessEmployee row
                        // per link, but only rows for the requested business pass, so each appears
                        // once.
                        if(businessEmployeeRow.Active && businessEmployeeRow.ActiveLicense && currentBusinessID == businessID)
                        {
                            cboTable.ImportRow(businessEmployeeRow);
                        }
                    }
                    
                }

            }
            if (useAll)
            {
                DataRow newRow = cboTable.NewRow();
                newRow.BeginEdit();
                // Writing the marker into idCol puts it in whichever column ValueMember will read,
                // ActorID or Employee_ID.
                cboTable.Columns[idCol].ReadOnly = false;
                newRow[idCol] = _allID;
                newRow["DisplayedName"] = String.Format("({0})", Properties.Resources.ResText_All);
                newRow["Active"] = true;
                newRow["ActiveLicense"] = true;
                // Business_ID is filled only in the per-business branch: All and None rows get -1
                // and the blank row gets _emptyID (-2).
                if (businessID != 0)
                {
                    newRow["Business_ID"] = -1;
                }
                newRow.EndEdit();
                cboTable.Rows.Add(newRow);
            }
            if (useNone)
            {
                DataRow newRow = cboTable.NewRow();
                newRow.BeginEdit();
                cboTable.Columns[idCol].ReadOnly = false;
                newRow[idCol] = _noneID;
                newRow["DisplayedName"] = Properties.Resources.ResText_None;
                newRow["Active"] = true;
                newRow["ActiveLicense"] = true;
                if (businessID != 0)
                {
                    newRow["Business_ID"] = -1;
                }
                newRow.EndEdit();
                cboTable.Rows.Add(newRow);
            }
            if (useEmpty)
            {
                DataRow newRow = cboTable.NewRow();
                newRow.BeginEdit();
                cboTable.Columns[idCol].ReadOnly = false;
                newRow[idCol] = _emptyID;
                newRow["DisplayedName"] = "";
                newRow["Active"] = true;
                newRow["ActiveLicense"] = true;
                if (businessID != 0)
                {
                    newRow["Business_ID"] = _emptyID;
                }
                newRow.EndEdit();
                cboTable.Rows.Add(newRow);
            }
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = idCol;
            // Sorts first on RegQuitted, then on name, so employees sharing a RegQuitted value
            // appear together in alphabetical order.
            cboTable.DefaultView.Sort = "RegQuitted, DisplayedName";
            cbo.DataSource = cboTable;

            // Selects the first row in the sorted view, if any rows exist.
            if (cbo.Items.Count != 0)
            { cbo.SelectedIndex = 0; }
        }
        /// <summary>
        /// Checked list version of the business loader: active, licensed businesses only, no marker
        /// rows and no selection is made.
        /// </summary>
        public static void LoadLstBusiness(ref OpusCheckedListBox cbo)
        {
            OpusGlobal OPUSGlobal = OpusGlobal.Instance();

            cbo.DataSource = null; cbo.Items.Clear();

            DataTable cboTable = OPUSGlobal.DSControlFiller.Business.Clone();
            // The sort is set on the empty clone; the DefaultView keeps it in effect as rows are
            // imported, so the order matches setting it afterwards.
            cboTable.DefaultView.Sort = "CompanyName";
            foreach (DSControlFiller.BusinessRow businessRow in OPUSGlobal.DSControlFiller.Business.Rows)
            {
                if (businessRow.Active && businessRow.ActiveLicense)
                {
                    cboTable.ImportRow(businessRow);
                }
            }

            cbo.DataSource = cboTable;
            cbo.DisplayMember = "CompanyName";
            cbo.ValueMember = "ActorID";
        }
        /// <summary>
        /// Same filter and binding as LoadLstBusiness for a ctrlCheckedListBox; it resets only
        /// DataSource and does not call Items.Clear.
        /// </summary>
        public static void LoadCtrlCheckedLstBusiness(ref ctrlCheckedListBox cbo)
        {
            cbo.DataSource = null;

            DataTable cboTable = OpusGlobal.Instance().DSControlFiller.Business.Clone();

            foreach (DSControlFiller.BusinessRow businessRow in OpusGlobal.Instance().DSControlFiller.Business.Rows)
            {
                if (businessRow.Active && businessRow.ActiveLicense)
                {
                    cboTable.ImportRow(businessRow);
                }
            }

            cboTable.DefaultView.Sort = "CompanyName";
            cbo.DataSource = cboTable;
            cbo.DisplayMember = "CompanyName";
            cbo.ValueMember = "ActorID";
        }
        /// <summary>
        /// Office beats business: with officeID 5 and businessID 2 only office 5's employees are
        /// loaded and businessID is ignored; with both 0 all active, licensed employees are loaded.
        /// </summary>
        public static void LoadLstEmployee(ref OpusCheckedListBox cbo, int businessID, int officeID)
        {
            OpusGlobal OPUSGlobal = OpusGlobal.Instance();

            cbo.DataSource = null;
            DataTable cboTable;
            string idCol = "ActorID";

            if (officeID != 0)
            {
                cboTable = OPUSGlobal.DSControlFiller.OfficeEmployee.Clone();
                foreach (DSControlFiller.OfficeEmployeeRow officeEmployeeRow in OPUSGlobal.DSControlFiller.OfficeEmployee.Rows)
                {
                    // Null Office_ID rows are skipped before reading the typed Office_ID property,
                    // which throws on DBNull in a typed DataSet.
                    if (officeEmployeeRow["Office_ID"] is System.DBNull ) { continue; } 
                    if (officeEmployeeRow.Active && officeEmployeeRow.ActiveLicense && officeEmployeeRow.Office_ID == officeID)
                    {
                        cboTable.ImportRow(officeEmployeeRow);
                    }
                }
            }
            else if (businessID != 0)
            {
                cboTable = OPUSGlobal.DSControlFiller.BusinessEmployee.Clone();
                foreach (DSControlFiller.BusinessEmployeeRow businessEmployeeRow in OPUSGlobal.DSControlFiller.BusinessEmployee.Rows)
                {
                    if (businessEmployeeRow["Business_ID"] is System.DBNull) { continue; }
                    if (businessEmployeeRow.Active && businessEmployeeRow.ActiveLicense && (int)businessEmployeeRow["Business_ID"] == businessID)
                    {
                        cboTable.ImportRow(businessEmployeeRow);
                    }
                }
                // Only the business branch uses Employee_ID as value; the office and all-employees
                // branches keep ActorID.
                idCol = "Employee_ID";
            }
            else
            {
                cboTable = OPUSGlobal.DSControlFiller.Employee.Clone();
                foreach (DSControlFiller.EmployeeRow employeeRow in OPUSGlobal.DSControlFiller.Employee.Rows)
                {
                    if (employeeRow.Active && employeeRow.ActiveLicense)
                    {
                        cboTable.ImportRow(employeeRow);
                    }
                }
            }

            // Same ordering as LoadCboEmployee; no marker rows are added and checked states are
            // left to the caller.
            cboTable.DefaultView.Sort = "RegQuitted, DisplayedName";
            cbo.DataSource = cboTable;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = idCol;
        }
        /// <summary>
        /// Same office, business and all-employees logic as LoadLstEmployee, bound to a
        /// ctrlCheckedListBox instead of an OpusCheckedListBox.
        /// </summary>
        public static void LoadCtrlCheckedLstEmployee(ref ctrlCheckedListBox cbo, int businessID, int officeID)
        {
            OpusGlobal OPUSGlobal = OpusGlobal.Instance();

            cbo.DataSource = null;
            DataTable cboTable;
            string idCol = "ActorID";

            if (officeID != 0)
            {
                cboTable = OPUSGlobal.DSControlFiller.OfficeEmployee.Clone();
                foreach (DSControlFiller.OfficeEmployeeRow officeEmployeeRow in OPUSGlobal.DSControlFiller.OfficeEmployee.Rows)
                {
                    if (officeEmployeeRow["Office_ID"] is System.DBNull) { continue; }
                    if (officeEmployeeRow.Active && officeEmployeeRow.ActiveLicense && officeEmployeeRow.Office_ID == officeID)
                    {
                        cboTable.ImportRow(officeEmployeeRow);
                    }
                }
            }
            else if (businessID != 0)
            {
                cboTable = OPUSGlobal.DSControlFiller.BusinessEmployee.Clone();
                foreach (DSControlFiller.BusinessEmployeeRow businessEmployeeRow in OPUSGlobal.DSControlFiller.BusinessEmployee.Rows)
                {
                    if (businessEmployeeRow["Business_ID"] is System.DBNull) { continue; }
                    if (businessEmployeeRow.Active && businessEmployeeRow.ActiveLicense && (int)businessEmployeeRow["Business_ID"] == businessID)
                    {
                        cboTable.ImportRow(businessEmployeeRow);
                    }
                }
                idCol = "Employee_ID";
            }
            else
            {
                cboTable = OPUSGlobal.DSControlFiller.Employee.Clone();
                foreach (DSControlFiller.EmployeeRow employeeRow in OPUSGlobal.DSControlFiller.Employee.Rows)
                {
                    if (employeeRow.Active && employeeRow.ActiveLicense)
                    {
                        cboTable.ImportRow(employeeRow);
                    }
                }
            }

            cboTable.DefaultView.Sort = "RegQuitted, DisplayedName";
            cbo.DataSource = cboTable;
            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = idCol;
        }
        /// <summary>
        /// Builds one CboItemOpus per eTreatmentCodeType value, with its numeric value as ID, a
        /// localized text and the None member only when useNone is set.
        /// </summary>
        public static void LoadCboTreatmentCodeType(ref OpusComboBox cbo, bool useNone)
        {
            // DataSource is reset before Items is cleared, and DataSource is then replaced
            // by a new list below.
            cbo.DataSource = null;
            cbo.Items.Clear();
            // Clears any text left in the edit part from the previous binding.
            cbo.Text = "";

            List<CboItemOpus> cboItems = new List<CboItemOpus>();

            // Enum.GetValues returns members in order of their numeric values, which becomes the
            // order of the combo.
            foreach (var item in Enum.GetValues(typeof(eTreatmentCodeType)))
            {
                string displayName = "";
                string itemName = Enum.GetName(typeof(eTreatmentCodeType), item);
                // Members are compared by name, so a member whose name is None is handled by the
                // branches below.
                if (itemName != eTreatmentCodeType.None.ToString())
                {
                    string resName = "TreatmentCodeType_" + itemName;
                    // For a member named Name the resource key is "TreatmentCodeType_Name";
                    // GetString returns null when the key is absent, and then the raw name is
                    // shown.
                    string resText = Properties.Resources.ResourceManager.GetString(resName);
                    if (resText != null)
                    {
                        displayName = resText;
                    }
                    else
                    {
                        displayName = itemName;
                    }
                }
                else if (useNone)
                {
                    displayName = Properties.Resources.ResText_None;
                    // Falls back to the member name if the None resource text is null.
                    if (displayName == null)
                    {
                        displayName = itemName;
                    }
                }
                else
                {
                    // Without useNone the None member gets no item at all.
                    continue;
                }

                // item is a boxed enum value; the cast yields the numeric value used as ID, which
                // IndexOfId later compares.
                CboItemOpus cboItemOpus = new CboItemOpus((int)item, displayName);
                cboItems.Add(cboItemOpus);
            }

            cbo.DataSource = cboItems;
            cbo.DisplayMember = "DisplayedName";
            // The members are set after DataSource here; selection is left where binding puts it.
            cbo.ValueMember = "ID";
        }
        /// <summary>
        /// Position of the item whose ID equals the enum's numeric value, or -1 when the combo
        /// lacks it, e.g. when None was left out.
        /// </summary>
        public static int IndexOfTreatmentCodeType(OpusComboBox cbo, eTreatmentCodeType treatmentCodeType)
        {
            return IndexOfId(cbo, (int)treatmentCodeType);
        }
        /// <summary>
        /// Linear scan over Items that expects each item to be a CboItemOpus; the foreach casts
        /// every element, so a combo bound to DataRowView rows would throw InvalidCastException.
        /// </summary>
        public static int IndexOfId(OpusComboBox cbo, int id)
        {
            int index = 0;
            foreach (CboItemOpus item in cbo.Items)
            {
                // Returns the first match; with IDs [0, 3, 5] and id 5 the result is 2.
                if (item.ID == id)
                {
                    return index;
                }
                index++;
            }
            // -1 matches the SelectedIndex value for "no selection", so the result can be assigned
            // directly.
            return -1;
        }
        /// <summary>
        /// Uses the active employee and their businesses; QuickPlanTreatmentList matches no named
        /// case in the worker's switch, so the default is read with only the group code and index
        /// 1.
        /// </summary>
        public static void LoadCboTreatmentList(OpusComboBox cbo, bool setDefault)
        {
            int actorID = OpusGlobal.Instance().ActiveEmployee.ActorID;
            LoadCboTreatmentList(cbo, TreatmentListSelection.Active_for_business, SettingType.QuickPlanTreatmentList, actorID, GetBusinesses(actorID), setDefault);

        }
        public static void LoadCboTreatmentList(OpusComboBox cbo, TreatmentListSelection treatmentListSelection, int actorID)
        {
            // Active and any unlisted value do nothing, leaving the combo with its previous
            // content.
            switch (treatmentListSelection)
            {
                case TreatmentListSelection.Active:
                    break;
                case TreatmentListSelection.Active_for_office:
                    // The office selection passes an empty list, so the service gets only actorID.
                    LoadCboTreatmentList(cbo, TreatmentListSelection.Active_for_office, SettingType.OfficeQuickPlanTreatmentList, actorID, new List<int>(), true);
                    break;
                case TreatmentListSelection.Active_for_employee:
                    List<int> employeeList = new List<int>();
                    employeeList.Add(actorID);                    
                    // The employee selection passes a list holding just actorID.
                    LoadCboTreatmentList(cbo, TreatmentListSelection.Active_for_employee, SettingType.EmployeeQuickPlanTreatmentList, actorID, employeeList, true);
                    break;
                case TreatmentListSelection.Active_for_business:
                    // Every path through this overload asks the worker for a preselected default.
                    LoadCboTreatmentList(cbo, TreatmentListSelection.Active_for_business, SettingType.BusinessQuickPlanTreatmentList, actorID, GetBusinesses(actorID), true);
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Fills Items directly with a None item plus one item per fetched treatment list, then
        /// selects the stored default; all exceptions after the fetch are swallowed.
        /// </summary>
        static private void LoadCboTreatmentList(OpusComboBox cbo, TreatmentListSelection treatmentListSelection, SettingType settingType, int actorID, List<int> businessList, bool setDefault)
        {
            OpusGlobal OPUSGlobal = OpusGlobal.Instance();
            string currentGUID = "";
            CboItemOpus defaultItem = null;
            // The web service call sits outside the try, so its failures reach the caller, while
            // later failures only stop filling.
            DataSet dsTreatmentLists = OPUSGlobal.MainWebService.GetTreatmentLists(treatmentListSelection, actorID, businessList);

            try
            {

                // Assumes the combo has no DataSource, since Items cannot be modified while one is
                // set.
                cbo.Items.Clear();

                // The None item uses the empty Guid; it becomes the default only if the stored
                // setting string equals that Guid's string form.
                CboItemOpus cboItem = new CboItemOpus(Guid.Empty, Properties.Resources.ResText_None);

                cbo.Items.Add(cboItem);

                if (setDefault)
                {
                    // With setDefault false currentGUID stays "", which matches no Guid string, so
                    // defaultItem remains null.
                    OpusSetting setting = new OpusSetting(false);

                    switch (settingType)
                    {
                        case SettingType.EmployeeQuickPlanTreatmentList:
                        case SettingType.OfficeQuickPlanTreatmentList:
                            // SanitizeDbNull turns a DBNull setting into null, and a null string
                            // never equals a Guid string, so no item becomes the default.
                            currentGUID = SanitizeDbNull(setting.GetSetting(TREATMENTLIST_GROUPCODE, 1, settingType));
                            break;
                        case SettingType.BusinessQuickPlanTreatmentList:
                            // The business variant also passes the employee and the active
                            // business's ActorID, so each combination has its own stored list.
                            currentGUID = SanitizeDbNull(setting.GetSetting(TREATMENTLIST_GROUPCODE, 1, actorID, OPUSGlobal.ActiveBusiness.ActorID, settingType));
                            break;
                        default:
                            currentGUID = SanitizeDbNull(setting.GetSetting(TREATMENTLIST_GROUPCODE, 1));
                            break;
                    }
                }

                if (cboItem.GUID.ToString() == currentGUID)
                {
                    defaultItem = cboItem;
                }

                foreach (DataRow row in dsTreatmentLists.Tables["TreatmentList"].Rows)
                {
                    // new Guid throws FormatException on an unparsable value; the empty catch then
                    // leaves the items added so far and skips selection.
                    Guid guid = new Guid(row["TreatmentListGUID"].ToString());
                    // A null ListName is shown as an empty entry instead of throwing on the string
                    // cast.
                    string displayedname = row["ListName"] != DBNull.Value ? ((string)row["ListName"]) : "";

                    cboItem = new CboItemOpus(guid, displayedname);

                    cbo.Items.Add(cboItem);

                    // Without a break, a later item with the same GUID replaces an earlier match
                    // as default.
                    if (cboItem.GUID.ToString() == currentGUID)
                    {
                        defaultItem = cboItem;
                    }
                }

                // DisplayMember also applies to items added directly without a DataSource, so each
                // CboItemOpus shows its DisplayedName.
                cbo.ValueMember = "GUID";
                cbo.DisplayMember = "DisplayedName";

                // Items always holds at least the None item here, so this guard always passes.
                if (cbo.Items.Count != 0)
                {
                    if (setDefault && defaultItem != null)
                    {
                        cbo.SelectedItem = defaultItem;
                    }
                    else if (setDefault && defaultItem == null)
                    {
                        // A stored default that matches nothing leaves no selection at all instead
                        // of falling back to None.
                        cbo.SelectedIndex = -1;
                    }
                    else
                    {
                        // Without setDefault the None item at index 0 is selected.
                        cbo.SelectedIndex = 0;
                    }
                }
            }
            catch
            {
            }
        }
        /// <summary>
        /// Lists active price lists for the active employee's businesses; users with read access to
        /// PriceListSelectionChange get GetSelectedListOfPriceLists, others GetPriceLists.
        /// </summary>
        public static void LoadCboPriceList(OpusComboBox cbo, bool setDefault)
        {
            OpusSetting setting = new OpusSetting(false);
            OpusGlobal OPUSGlobal = OpusGlobal.Instance();
            int actorID = OPUSGlobal.ActiveEmployee.ActorID;

            DataTable priceLists = null;

            try
            {
                if (OPUSGlobal.Permission.HasAccess(Entity.PriceListSelectionChange, Permission.Read))
                {
                    priceLists = OPUSGlobal.MainWebService.GetSelectedListOfPriceLists(PriceListSelection.Active_For_Business, GetBusinesses(actorID)).Tables["PriceList"];
                }
                else
                {
                    priceLists = OPUSGlobal.MainWebService.GetPriceLists(PriceListSelection.Active_For_Business, GetBusinesses(actorID)).Tables["PriceList"];
                }

                // Binding a DataTable with a valid PriceListGUID value member means SelectedValue
                // can be matched against row values.
                cbo.DataSource = priceLists;
                cbo.DisplayMember = "Name";
                cbo.ValueMember = "PriceListGUID";

                if (cbo.Items.Count != 0)
                {
                    if (setDefault)
                    {
                        // Assigning a SelectedValue that no row holds leaves SelectedIndex at -1,
                        // so SelectedValue reads null and the check below moves to the first row.
                        cbo.SelectedValue = setting.GetSetting(PRICELIST_GROUPCODE, 1);
                        if (cbo.SelectedValue == null)
                        {
                            cbo.SelectedIndex = 0;
                        }
                    }                    
                }
            }
            catch (Exception exception)
            {
                // Any failure, including the web call, is reported to the user with the exception
                // message instead of propagating.
                UserMessage.ShowError("An error has occurred in LoadCboPriceList(). Please report this error to Opus support:\n" + exception.Message);
            }
        }

        /// <summary>
        /// Maps DBNull to null and anything else to its string; a plain null argument would throw
        /// NullReferenceException on ToString.
        /// </summary>
        private static string SanitizeDbNull(object unSanitized)
        {
            if (unSanitized == DBNull.Value)
            {
                return null;
            }
            else
            {
                return unSanitized.ToString();
            }
        }

        /// <summary>
        /// Same source lists as the setDefault overload, but the selection is the row whose
        /// PriceListGuid equals the given Guid, with the first row as fallback.
        /// </summary>
        public static void LoadCboPriceList(OpusComboBox cbo, Guid priceListGuid)
        {
            OpusSetting setting = new OpusSetting(false);
            OpusGlobal OPUSGlobal = OpusGlobal.Instance();
            int actorID = OPUSGlobal.ActiveEmployee.ActorID;

            DataTable priceLists = null;

            try
            {
                if (OPUSGlobal.Permission.HasAccess(Entity.PriceListSelectionChange, Permission.Read))
                {
                    priceLists = OPUSGlobal.MainWebService.GetSelectedListOfPriceLists(PriceListSelection.Active_For_Business, GetBusinesses(actorID)).Tables["PriceList"];
                }
                else
                {
                    priceLists = OPUSGlobal.MainWebService.GetPriceLists(PriceListSelection.Active_For_Business, GetBusinesses(actorID)).Tables["PriceList"];
                }

                cbo.DataSource = priceLists;
                cbo.DisplayMember = "Name";
                cbo.ValueMember = "PriceListGUID";

                if (cbo.Items.Count != 0)
                {
                    for (int i = 0; i < priceLists.Rows.Count; i++)
                    {
                        // DataTable column lookup is case-insensitive when no exact match exists,
                        // so "PriceListGuid" finds PriceListGUID; a DBNull value makes the Guid
                        // cast throw, which the catch reports.
                        if ((Guid)priceLists.Rows[i]["PriceListGuid"] == priceListGuid)
                        {
                            // The loop does not break, so if several rows share the Guid the last
                            // one is selected.
                            cbo.SelectedValue = priceLists.Rows[i]["PriceListGUID"].ToString();
                        }
                    }
                    // An unmatched Guid, including Guid.Empty when no row holds it, leaves
                    // SelectedValue null and falls back to index 0.
                    if (cbo.SelectedValue == null)
                    {
                        cbo.SelectedIndex = 0;
                    }
                }
            }
            catch (Exception exception)
            {
                UserMessage.ShowError("An error has occurred in LoadCboPriceList(). Please report this error to Opus support:\n" + exception.Message);
            }
        }

        /// <summary>
        /// Lists active insurance lists for the employee's businesses and selects the row flagged
        /// DefaultList; failures are silently ignored.
        /// </summary>
        public static void LoadCboInsuranceList(OpusComboBox cbo, bool setDefault)
        {
            int actorID = OpusGlobal.Instance().ActiveEmployee.ActorID;

            try
            {
                DataTable insuranceLists = OpusGlobal.Instance().MainWebService.GetInsuranceLists(InsuranceListSelection.Active_For_Business, GetBusinesses(actorID)).Tables["InsuranceList"];

                cbo.DataSource = insuranceLists;
                cbo.DisplayMember = "Name";
                cbo.ValueMember = "PriceListGUID";

                if (cbo.Items.Count > 0)
                {
                    for (int i = 0; i < insuranceLists.Rows.Count; i++)
                    {
                        // Each flagged row overwrites the selection, so with several flagged rows
                        // the last one wins; a DBNull flag makes the cast throw and stops
                        // selection.
                        if ((bool)insuranceLists.Rows[i]["DefaultList"])
                        {
                            cbo.SelectedValue = insuranceLists.Rows[i]["PriceListGUID"].ToString();
                        }
                    }
                    // With no flagged row the first list is selected.
                    if (cbo.SelectedValue == null)
                    {
                        cbo.SelectedIndex = 0;
                    }
                }

            }
            catch
            {

            }
        }

        /// <summary>
        /// Selects the insurance list whose Guid is given, falling back to the first row; in one
        /// language setting it first adds a blank entry for an empty Guid.
        /// </summary>
        public static void LoadCboInsuranceList(OpusComboBox cbo, Guid insuranceListGuid)
        {
            OpusGlobal OPUSGlobal = OpusGlobal.Instance();
            int actorID = OPUSGlobal.ActiveEmployee.ActorID;
            int opusLanguageID = OPUSGlobal.GetOpusLanguage();

            try
            {
                DataTable insuranceLists = OPUSGlobal.MainWebService.GetInsuranceLists(InsuranceListSelection.Active_For_Business, GetBusinesses(actorID)).Tables["InsuranceList"];
                // Only when the language ID is 3 and the requested Guid is empty is a blank row
                // added, so the empty Guid is found and the combo shows blank.
                if (opusLanguageID == 3 && insuranceListGuid == Guid.Empty)
                {
                    DataRow dr = insuranceLists.NewRow();
                    dr["Name"] = "";
                    dr["PriceListGUID"] = insuranceListGuid;
                    dr["InsuranceSystem"] = 2013;
                    dr["DefaultList"] = 1;
                    // The row is added to the table the service returned, so the blank entry
                    // exists only in this bound copy.
                    insuranceLists.Rows.Add(dr);
                }
                cbo.DataSource = insuranceLists;
                cbo.DisplayMember = "Name";
                cbo.ValueMember = "PriceListGUID";

                if (cbo.Items.Count > 0)
                {

                    for (int i = 0; i < insuranceLists.Rows.Count; i++)
                    {
                        // Same matching as the price list overload; the last matching row wins and
                        // a DBNull Guid throws into the empty catch.
                        if ((Guid)insuranceLists.Rows[i]["PriceListGuid"] == insuranceListGuid)
                        {
                            cbo.SelectedValue = insuranceLists.Rows[i]["PriceListGUID"].ToString();
                        }
                    }
                    if (cbo.SelectedValue == null)
                    {
                        cbo.SelectedIndex = 0;
                    }
                }

            }
            catch
            {

            }
        }

        /// <summary>
        /// Appends a None row and two fixed risk rows to the caller's table before binding it, so
        /// that table is changed; calling again on the same table adds them again.
        /// </summary>
        public static void LoadCboReferencePriceTreatmentCodesList(OpusComboBox cbo, DataTable referencePrice, bool setDefault, string insuranceCode)
        {
            try
            {
                cbo.DataSource = null;
                cbo.Items.Clear();
                //None
                DataRow dr = referencePrice.NewRow();
                // None is stored with the code 0 and the localized None text as both name and
                // display text.
                dr["TreatmentCode"] = 0;
                dr["TreatmentName"] = Properties.Resources.ResText_None;
                dr["DisplayedTreatmentCodeTreatmentName"] = Properties.Resources.ResText_None;
                referencePrice.Rows.Add(dr);
                //Risk0
                dr = referencePrice.NewRow();
                dr["TreatmentCode"] = "RISK0";
                dr["TreatmentName"] = "RISK0";
                dr["DisplayedTreatmentCodeTreatmentName"] = "RISK0 Riskpatient";
                referencePrice.Rows.Add(dr);
                // Risk1
                dr = referencePrice.NewRow();
                dr["TreatmentCode"] = "RISK1";
                dr["TreatmentName"] = "RISK1";
                dr["DisplayedTreatmentCodeTreatmentName"] = "RISK1 Riskpatient";
                referencePrice.Rows.Add(dr);

                // Binds the caller's table, so the added rows show in the order they sit in its
                // default view.
                cbo.DataSource = referencePrice;
                cbo.ValueMember = "TreatmentCode";
                cbo.DisplayMember = "DisplayedTreatmentCodeTreatmentName";

                if (cbo.Items.Count != 0)
                {
                    if (setDefault)
                    {
                        // If insuranceCode matches no TreatmentCode, nothing is selected; there is
                        // no fallback to index 0.
                        cbo.SelectedValue = insuranceCode;
                    }
                    else
                    {
                        cbo.SelectedIndex = 0;
                    }
                }
            }
            catch
            {

            }
        }
        /// <summary>
        /// Like the treatment code loader but adds only the None row and has no try/catch, so
        /// exceptions such as a missing column reach the caller.
        /// </summary>
        public static void LoadCboReferencePriceDiagnosisCodesList(OpusComboBox cbo, DataTable referencePrice, bool setDefault, string diagnosisCode)
        {

            cbo.DataSource = null;
            cbo.Items.Clear();

            //None
            DataRow dr = referencePrice.NewRow();
            dr["DiagnosisCode"] = 0;
            dr["DiagnosisName"] = Properties.Resources.ResText_None;
            dr["DisplayedDiagnosisCodeDiagnosisName"] = Properties.Resources.ResText_None;
            referencePrice.Rows.Add(dr);

            cbo.DataSource = referencePrice;
            cbo.ValueMember = "DiagnosisCode";
            cbo.DisplayMember = "DisplayedDiagnosisCodeDiagnosisName";

            if (cbo.Items.Count != 0)
            {
                if (setDefault)
                {
                    // A diagnosis code not in the table leaves the combo without a selection.
                    cbo.SelectedValue = diagnosisCode;
                }
                else
                {
                    cbo.SelectedIndex = 0;
                }
            }
        }
        #region  Help functions
        /// <summary>
        /// Returns the non-zero Business_IDs linked to an employee, e.g. rows for employee 7 with
        /// Business_IDs 3, null and 5 give [3, 5].
        /// </summary>
        static private List<int> GetBusinesses(int employeeID)
        {
            List<int> businessList = new List<int>();
            DataView dataview = OpusGlobal.Instance().DSControlFiller.BusinessEmployee.DefaultView;
            // The filter is set on the cached table's shared DefaultView and stays after return;
            // the loaders in this class loop over Rows, not this view, so they are unaffected.
            dataview.RowFilter = String.Format("Employee_ID = {0}", employeeID);

            foreach (DataRowView row in dataview)
            {
                // Null Business_IDs become 0 and are then dropped with genuine zeros by the check
                // below.
                int businessID = row["Business_ID"] != DBNull.Value ? (int)row["Business_ID"] : 0;
                if (businessID != 0)
                {
                    businessList.Add(businessID);
                }
            }
            return businessList;
        }
        #endregion
        #region BookingModelList
        /// <summary>
        /// Method to load a booking model list for all users
        /// </summary>
        /// <param name="cbo">The combobox to load the booking model lists into</param>
        /// <param name="bookingmodelListSelection">The active group selection</param>
        /// <param name="actorID">The active employee</param>
        public static void LoadCboBookingList(OpusComboBox cbo, BookingmodelListSelection bookingmodelListSelection, int actorID, bool setDefault = true)
        {
            // Active and unlisted selections leave the combo unchanged; the other cases pass the
            // chosen setting type, setDefault and the booking model group code to the shared
            // worker.
            switch (bookingmodelListSelection)
            {
                case BookingmodelListSelection.Active:
                    break;
                case BookingmodelListSelection.Active_for_office:
                    // The office case sends an empty business list, and the employee case below a
                    // list holding just actorID.
                    LoadCboBookingModelList(cbo, BookingmodelListSelection.Active_for_office, SettingType.OfficeQuickPlanBookingModelList, actorID, new List<int>(), setDefault, BookingModelListGroupcode);
                    break;
                case BookingmodelListSelection.Active_for_employee:
                    var employeeList = new List<int> { actorID };
                    LoadCboBookingModelList(cbo, BookingmodelListSelection.Active_for_employee, SettingType.EmployeeQuickPlanBookingModelList, actorID, employeeList, setDefault, BookingModelListGroupcode);
                    break;
                case BookingmodelListSelection.Active_for_business:
                    LoadCboBookingModelList(cbo, BookingmodelListSelection.Active_for_business, SettingType.BusinessQuickPlanBookingModelList, actorID, GetBusinesses(actorID), setDefault, BookingModelListGroupcode);
                    break;
                default:
                    break;
            }
        }
        #endregion
        #region BookingModelListInternet
        /// <summary>
        /// Method to load a booking model lis wich are for internet
        /// </summary>
        /// <param name="cbo">The combobox to load the booking model lists into</param>
        /// <param name="bookingmodelListSelection">The active group selection</param>
        /// <param name="actorID">The active employee</param>
        public static void LoadCboBookingListInternet(OpusComboBox cbo, BookingmodelListSelection bookingModelListSelection, int actorID, bool setDefault = true)
        {
            // Same dispatch as LoadCboBookingList with identical setting types; only the group
            // code differs, so internet defaults are stored separately.
            switch (bookingModelListSelection)
            {
                case BookingmodelListSelection.Active:
                    break;
                case BookingmodelListSelection.Active_for_office:
                    LoadCboBookingModelList(cbo, BookingmodelListSelection.Active_for_office, SettingType.OfficeQuickPlanBookingModelList, actorID, new List<int>(), setDefault, BookingmodellistinternetGroupcode);
                    break;
                case BookingmodelListSelection.Active_for_employee:
                    var employeeList = new List<int> { actorID };
                    LoadCboBookingModelList(cbo, BookingmodelListSelection.Active_for_employee, SettingType.EmployeeQuickPlanBookingModelList, actorID, employeeList, setDefault, BookingmodellistinternetGroupcode);
                    break;
                case BookingmodelListSelection.Active_for_business:
                    LoadCboBookingModelList(cbo, BookingmodelListSelection.Active_for_business, SettingType.BusinessQuickPlanBookingModelList, actorID, GetBusinesses(actorID), setDefault, BookingmodellistinternetGroupcode);
                    break;
                default:
                    break;
            }

        }
        #endregion
        #region Preblock
        /// <summary>
        /// Method to load a preclockmodel for all users
        /// </summary>
        /// <param name="cbo">The combobox to load the preblock model lists into</param>
        /// <param name="preblockmodelListSelection">The active group selection</param>
        /// <param name="actorID">The active employee</param>
        public static void LoadCboPreblock(OpusComboBox cbo, PreblockmodelListSelection preblockmodelListSelection, int actorID, bool setDefault = true)
        {
            // Same dispatch pattern for preblock models; the group code is fixed inside the
            // preblock worker.
            switch (preblockmodelListSelection)
            {
                case PreblockmodelListSelection.Active:
                    break;
                case PreblockmodelListSelection.Active_for_office:
                    LoadCboPreblockModelList(cbo, PreblockmodelListSelection.Active_for_office, SettingType.OfficeQuickPlanPreblockModelList, actorID, new List<int>(), setDefault);
                    break;
                case PreblockmodelListSelection.Active_for_employee:
                    var employeeList = new List<int> { actorID };
                    LoadCboPreblockModelList(cbo, PreblockmodelListSelection.Active_for_employee, SettingType.EmployeeQuickPlanPreblockModelList, actorID, employeeList, setDefault);
                    break;
                case PreblockmodelListSelection.Active_for_business:
                    LoadCboPreblockModelList(cbo, PreblockmodelListSelection.Active_for_business, SettingType.BusinessQuickPlanPreblockModelList, actorID, GetBusinesses(actorID), setDefault);
                    break;
                default:
                    break;
            }
        }
        #endregion
        #region static helpers methods

        /// <summary>
        /// Function to fetch content and load it into combobox
        /// </summary>
        /// <param name="cbo">Combobox to load</param>
        /// <param name="bookingModelListSelection">How to select bookingmodellist</param>
        /// <param name="settingType">settingType according to bookingmodellistselection</param>
        /// <param name="actorID">actor id to get entries from</param>
        /// <param name="businessList">List of Businesses if needed</param>
        /// <param name="setDefault">Should a default value be preselected</param>
        /// <param name="settingGroupcode">Settingsgroupcode to load settings from should be one of LoadComboBox.BookingModelListGroupcode or LoadComboBox.BookingmodellistinternetGroupcode</param>
        static private void LoadCboBookingModelList(OpusComboBox cbo, BookingmodelListSelection bookingModelListSelection, SettingType settingType, int actorID, List<int> businessList, bool setDefault, int settingGroupcode)
        {
            // Builds items with integer IDs instead of GUIDs: a None item with ID -1, then one
            // item per booking model list, then selects the one whose ID string equals the stored
            // setting.
            var opusGlobal = OpusGlobal.Instance();
            var currentGUID = "";
            CboItemOpus defaultItem = null;
            // The service receives a one-element list with actorID; the fetch runs before the try,
            // so its errors reach the caller.
            DataSet dsBookingModelLists = opusGlobal.SchedulerWebService.GetBookingmodelLists(bookingModelListSelection, new List<int> { actorID });

            try
            {
                cbo.Items.Clear();
                // The None item has ID -1, so a stored setting of "-1" selects it, while a setting
                // of "12" selects the list whose BookingModelListID is 12.
                var cboItem = new CboItemOpus(-1, Guid.Empty, Properties.Resources.ResText_None);
                cbo.Items.Add(cboItem);
                if (setDefault)
                {
                    var setting = new OpusSetting(false);
                    switch (settingType)
                    {
                        case SettingType.EmployeeQuickPlanBookingModelList:
                        case SettingType.OfficeQuickPlanBookingModelList:
                            // A setting that comes back as null or DBNull becomes an empty string,
                            // which matches no item.
                            currentGUID = Convert.ToString(setting.GetSetting(settingGroupcode, 1, settingType));
                            break;
                        case SettingType.BusinessQuickPlanBookingModelList:
                            currentGUID = Convert.ToString(setting.GetSetting(settingGroupcode, 1, actorID, opusGlobal.ActiveBusiness.ActorID, settingType));
                            break;
                        default:
                            // A null setting result becomes an empty string.
                            currentGUID = Convert.ToString(setting.GetSetting(settingGroupcode, 1));
                            break;
                    }
                }
                // currentGUID holds an ID as text despite its name; an empty string from a missing
                // setting matches no item.
                if (cboItem.ID.ToString() == currentGUID)
                {
                    defaultItem = cboItem;
                }

                foreach (DataRow row in dsBookingModelLists.Tables["BookingModelList"].Rows)
                {
                    // A DBNull BookingModelListID makes this cast throw, and the empty catch then
                    // keeps only the items added so far.
                    var id = (int)row["BookingModelListID"];
                    var displayedname = row["ListName"] != DBNull.Value ? ((string)row["ListName"]) : "";

                    cboItem = new CboItemOpus(id, Guid.Empty, displayedname);

                    cbo.Items.Add(cboItem);

                    // Without a break, a later item with the same ID replaces an earlier match.
                    if (cboItem.ID.ToString() == currentGUID)
                    {
                        defaultItem = cboItem;
                    }
                }

                cbo.ValueMember = "ID";
                cbo.DisplayMember = "DisplayedName";

                if (cbo.Items.Count != 0)
                {
                    // SelectedItem is assigned even when defaultItem is null, which clears the
                    // selection; without setDefault the combo therefore starts with nothing
                    // selected, not None.
                    cbo.SelectedItem = defaultItem;
                }
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// load PreblockModelListCombobox
        /// </summary>
        /// <param name="cbo">Combobox to load</param>
        /// <param name="bookingModelListSelection">How to select preblockmodellist</param>
        /// <param name="settingType">settingType according to preblockmodellistselection</param>
        /// <param name="actorID">actor id to get entries from</param>
        /// <param name="businessList">List of Businesses if needed</param>
        /// <param name="setDefault">Should a default value be preselected</param>
        static private void LoadCboPreblockModelList(OpusComboBox cbo, PreblockmodelListSelection bookingModelListSelection, SettingType settingType, int actorID, List<int> businessList, bool setDefault)
        {
            // Preblock version of the booking model worker: same None item with ID -1, same
            // ID-string matching and same null-clears-selection behavior, reading
            // PreblockModelList rows.
            var opusGlobal = OpusGlobal.Instance();
            var currentGUID = "";
            CboItemOpus defaultItem = null;
            // The fetch runs outside the try like the booking model worker, so service errors
            // reach the caller.
            DataSet dsPreblockModelLists = opusGlobal.SchedulerWebService.GetPreblockmodelLists(bookingModelListSelection, new List<int> { actorID });

            try
            {
                cbo.Items.Clear();
                var cboItem = new CboItemOpus(-1, Guid.Empty, Properties.Resources.ResText_None);
                cbo.Items.Add(cboItem);
                if (setDefault)
                {
                    var setting = new OpusSetting(false);
                    switch (settingType)
                    {
                        case SettingType.EmployeeQuickPlanPreblockModelList:
                        case SettingType.OfficeQuickPlanPreblockModelList:
                            currentGUID = Convert.ToString(setting.GetSetting(PreblockmodellistGroupcode, 1, settingType));
                            break;
                        case SettingType.BusinessQuickPlanPreblockModelList:
                            currentGUID = Convert.ToString(setting.GetSetting(PreblockmodellistGroupcode, 1, actorID, opusGlobal.ActiveBusiness.ActorID, settingType));
                            break;
                        default:
                            // The group code is always PreblockmodellistGroupcode here, unlike the
                            // booking worker, which takes it as a parameter.
                            currentGUID = Convert.ToString(setting.GetSetting(PreblockmodellistGroupcode, 1));
                            break;
                    }
                }
                if (cboItem.ID.ToString() == currentGUID)
                {
                    defaultItem = cboItem;
                }

                foreach (DataRow row in dsPreblockModelLists.Tables["PreblockModelList"].Rows)
                {
                    // The item ID comes from PreblockModelListID; a DBNull there throws into the
                    // empty catch, leaving a partial list.
                    var id = (int)row["PreblockModelListID"];
                    var displayedname = row["ListName"] != DBNull.Value ? ((string)row["ListName"]) : "";

                    cboItem = new CboItemOpus(id, Guid.Empty, displayedname);

                    cbo.Items.Add(cboItem);

                    if (cboItem.ID.ToString() == currentGUID)
                    {
                        defaultItem = cboItem;
                    }
                }

                cbo.ValueMember = "ID";
                cbo.DisplayMember = "DisplayedName";

                if (cbo.Items.Count != 0)
                {
                    // Assigning a null defaultItem leaves SelectedIndex at -1, so an unmatched or
                    // unread setting shows an empty combo.
                    cbo.SelectedItem = defaultItem;
                }
            }
            catch (Exception)
            {
            }
        }
        #endregion
    }
}
