/*
 * Fills WPF combo boxes and list boxes with businesses, employees and enterprises, and turns list
 * box selections back into lists of IDs. Business and enterprise rows come from the global
 * instance's MainWebService on each call, and employee rows come from a cached BusinessEmployee
 * table. Private getters filter those rows on ActiveLicense, and optionally Active, before the
 * public loaders build items. Special items carry the negative GlobalCboItemIDs so they can be
 * told apart from real rows, which the code treats as having positive IDs.
 * GetSelectedIdsFromListBox later expands those negative IDs into real ones. Every loader except
 * the employee combo loader swallows exceptions silently, leaving the control cleared or partly
 * filled; that one reports through HandleError.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;

namespace Rallavik.UI.Wpf.Base
{
    public class BaseHelper
    {
        #region GlobalIDsComboBox
        /// <summary>
        /// Global IDs used to recognize special cboItems
        /// </summary>
        public enum GlobalCboItemIDs
        {
            /// <summary>
            /// Values are negative so GetSelectedIdsFromListBox can keep real items with ID &gt; 0
            /// and expand these markers; a new marker needs its own distinct negative value and its
            /// own expansion branch there.
            /// </summary>
            All = -1,
            Active = -2,
            AllDentist = -3,
            AllDentalHygienist = -4,
            AllOrtodontic = -5,
            AllSpecialist = -6

        }
        #endregion GlobalIDsComboBox
        /// <summary>
        /// Holds the Application created by EnsureApplicationResources so that instance stays
        /// referenced for the life of the process.
        /// </summary>
        private static Application app;

        /// <summary>
        /// Creates an Application only when none exists, which makes Application.Current non-null
        /// so the merge below works; later calls do nothing because Current is then set.
        /// OnExplicitShutdown keeps that instance alive after windows close, and the loaded
        /// dictionary is merged so its resources can be found by resource lookups.
        /// </summary>
        public static void EnsureApplicationResources()
        {
            if (Application.Current == null)
            {
                // create the Application object
                app = new Application();
                // shutdown app explictly
                app.ShutdownMode = System.Windows.ShutdownMode.OnExplicitShutdown;
                // merge in your application resources
                Application.Current.Resources.MergedDictionaries.Add(
                Application.LoadComponent(
                new Uri("Opus.UI.Wpf;component/ResourceDictionary.xaml", UriKind.Relative))
                as ResourceDictionary);
            }
        }

        /// <summary>
        /// Load list of businesses in WPF combo Box
        /// </summary>
        /// <param name="cbo"></param>
        /// <param name="all"></param>
        /// <param name="active"></param>
        /// <param name="businessID"></param>
        public static void LoadBusiness(System.Windows.Controls.ComboBox cbo, bool all, bool active, string businessID = "")
        {
            // Fetches the business list from the web service on each call and binds a sorted
            // DataView, not item objects, to ItemsSource. If a filter matches no rows,
            // CopyToDataTable throws and the empty catch leaves the combo box as it was.
            try
            {
                System.Data.DataSet ds = OPUS.Global.OpusGlobal.Instance().MainWebService.GetBusinessList();
                System.Data.DataTable dt = null;

                if (active)
                {
                    // With active, a row needs both ActiveLicense and Active set to true;
                    // otherwise ActiveLicense alone is enough.
                    dt = ds.Tables[0].AsEnumerable().Where(r => r.Field<bool>("ActiveLicense") && r.Field<bool>("Active")).CopyToDataTable();
                }
                else
                {
                    dt = ds.Tables[0].AsEnumerable().Where(r => r.Field<bool>("ActiveLicense") ).CopyToDataTable();
                }
                // A non-empty businessID replaces the table built above, so the active flag no
                // longer applies: "12" keeps only licensed rows whose ActorID is 12. A non-numeric
                // businessID makes int.Parse throw, ending in the catch.
                if(businessID != "")
                {
                    dt = ds.Tables[0].AsEnumerable().Where(r => r.Field<bool>("ActiveLicense") && r.Field<int>("ActorID") == int.Parse(businessID)).CopyToDataTable();

                }


                // The view sits on dt, so the placeholder row inserted below also appears in it
                // and is placed by the DisplayedName sort, not at index 0.
                System.Data.DataView dv = dt.AsDataView();
                dv.Sort = "DisplayedName ASC";
                if (all)
                {
                    // The placeholder uses ActorID 0 rather than a GlobalCboItemIDs value, so
                    // consumers of this combo box read 0 for the all choice.
                    System.Data.DataRow dr = dt.NewRow();
                    dr["DisplayedName"] =  "<" + OPUS.UI.General.Properties.Resources.ResText_All + ">";
                    dr["ActorID"] = 0;
                    dt.Rows.InsertAt(dr, 0);
                    cbo.ItemsSource = dv;
                    // With the all row present nothing is preselected.
                    cbo.SelectedIndex = -1;
                }
                else
                {
                    cbo.ItemsSource = dv;
                    // Without the all row the first business in DisplayedName order is
                    // preselected.
                    cbo.SelectedIndex = 0;
                }
            }
            catch (Exception )
            {

            }
        }


        /// <summary>
        /// Load cbo with specified list of businesses
        /// </summary>
        /// <param name="cbo">ListBox</param>
        /// <param name="activeOnly">show active only</param>
        /// <param name="AddAll"> includes "All" item</param>
        /// <param name="addActive">includes "Active" item, which is for all business where active=true</param>
        public static void LoadBusinessCboItemOpus(System.Windows.Controls.ComboBox cbo, bool activeOnly, bool AddAll = false, bool addActive = false, bool showCity = false, int enterprise = -1)
        {
            // Rebuilds Items from scratch rather than binding ItemsSource, placing the optional
            // All and Active markers before the businesses.
            try
            {
                cbo.Items.Clear();
                System.Data.DataTable dt = GetBusinesses(activeOnly);

                if (AddAll) { cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.All, OPUS.UI.General.Properties.Resources.ResText_All)); }
                if (addActive) { cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.Active, OPUS.UI.General.Properties.Resources.ResText_Active)); }

                foreach (System.Data.DataRow row in dt.Rows)
                {
                    // An enterprise value of -1 turns the enterprise filter off; otherwise only
                    // rows whose Enterprise_ID converts to that value are added.
                    if (enterprise == -1 || enterprise == OPUS.General.OpusConvertDBNull.NullToInt(row["Enterprise_ID"]))
                    {
                        if (showCity)
                        {
                            // With showCity the text joins name, postal code and city, e.g. "Name,
                            // 1234 City".
                            cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)row["ActorID"], row["DisplayedName"].ToString() + ", " + row["PostalCode"].ToString() + " " + row["City"].ToString()));
                        }
                        else
                        {
                            cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)row["ActorID"], row["DisplayedName"].ToString()));
                        }
                    }

                }
            }
            catch (Exception )
            {


            }


        }



        /// <summary>
        /// Load cbo with specified list of employees
        /// </summary>
        /// <param name="cbo">ComboBox</param>
        /// <param name="activeOnly">show active only</param>
        /// <param name="AddAll"> includes "All" item</param>
        /// <param name="addActive">includes "Active" item, which is for all Employees where active=true</param>
        /// <param name="AddDentist">includes "AllDentists" item, which is for all Employees who is dentists</param>
        /// <param name="addDentalHygienist">includes "AllDentalHygienists" item, which is for Employees who is DentalHygienists</param>
        /// <param name="AddOrtodontic">includes "AddOrtodontist" item, which is for Employees who is Ortodontist</param>
        /// <param name="addSpecialist">includes "AddSpecialist" item, which is for Employees who is Specialists</param>
        /// <param name="keepSelection">OBS! keepSelection parameter no longer is used</param>
        public static void LoadEmployeeCboItemOpus(System.Windows.Controls.ComboBox cbo, bool activeOnly, int busID, bool AddAll = false, bool addActive = false, bool AddDentist = false, bool addDentalHygienist = false, bool AddOrtodontic = false, bool addSpecialist = false, bool keepSelection = false)
        {
            // Keeps only rows whose Business_ID parses to busID. A null or non-numeric Business_ID
            // parses as 0, so such rows match only when busID is 0.
            try
            {
                cbo.Items.Clear();
                System.Data.DataTable dt = GetEmployees(activeOnly);

                if (AddAll) { cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.All, OPUS.UI.General.Properties.Resources.ResText_All)); }
                if (addActive) { cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.Active, OPUS.UI.General.Properties.Resources.ResText_Active)); }
                if (AddDentist) { cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.AllDentist, Properties.Resources.AllDentists)); }
                if (addDentalHygienist) { cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.AllDentalHygienist, Properties.Resources.AllHygienist)); }
                if (AddOrtodontic) { cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.AllOrtodontic, Properties.Resources.AllOrtodontics)); }
                if (addSpecialist) { cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.AllSpecialist, Properties.Resources.AllSpecialists)); }

                foreach (System.Data.DataRow row in dt.Rows)
                {
                    int eid = (int)row["Employee_ID"];
                    int bid;
                    int.TryParse(row["Business_ID"].ToString(), out bid);
                    if (busID == bid)
                    {
                        int empType;
                        OPUS.UI.General.CboItemOpus item = new OPUS.UI.General.CboItemOpus(eid, row["DisplayedName"].ToString());
                        // ExtraInfo carries the employee type; a non-numeric EmployeeType leaves
                        // ExtraInfo unset, and the employee is still added.
                        if (int.TryParse(row["EmployeeType"].ToString(), out empType))
                        {
                            item.ExtraInfo = empType;
                        }
                        cbo.Items.Add(item);
                    }
                }
            }
            catch (Exception ex)
            {
                // Unlike the other loaders, failures here go to the error handler instead of being
                // swallowed.
                HandleError(ex);
            }


        }






       /// <summary>
       /// Fills a list box like the business combo loader but without the enterprise filter; the
       /// Active marker, when added, is also selected.
       /// </summary>
       public static void LoadBusiness(System.Windows.Controls.ListBox listbox, bool activeOnly, bool AddAll = false, bool addActive = false, bool showCity = false)
        {
            try
            {
                listbox.Items.Clear();
                System.Data.DataTable dt = GetBusinesses(activeOnly);

                if (AddAll)
                {
                    listbox.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.All, OPUS.UI.General.Properties.Resources.ResText_All));

                }

                if (addActive)
                {
                    // The Active marker is selected by scanning the items for its ID. In Single
                    // selection mode WPF throws on SelectedItems.Add, and the empty catch would
                    // then end the load before any business is added.
                    int index = listbox.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.Active, OPUS.UI.General.Properties.Resources.ResText_Active));
                    // select active in list
                    foreach (OPUS.UI.General.CboItemOpus item in listbox.Items)
                    {
                        if (item.ID == (int)GlobalCboItemIDs.Active) listbox.SelectedItems.Add(item);
                    }
                   
                }


                foreach (System.Data.DataRow row in dt.Rows)
                {
                    if (showCity)
                    {
                        listbox.Items.Add(new OPUS.UI.General.CboItemOpus((int)row["ActorID"], row["DisplayedName"].ToString() + ", " + row["PostalCode"].ToString() + " " + row["City"].ToString()));
                    }
                    else
                    {
                        listbox.Items.Add(new OPUS.UI.General.CboItemOpus((int)row["ActorID"], row["DisplayedName"].ToString()));
                    }
                }
            }
            catch (Exception)
            {
            }
        }

       /// <summary>
       /// Calls the web service on each call and keeps licensed rows. With activeOnly it also
       /// requires Active and sorts by CompanyName; the other branch keeps the service's order.
       /// Both branches throw from CopyToDataTable when no row matches, leaving the empty case to
       /// the callers' catch blocks.
       /// </summary>
       private static System.Data.DataTable GetBusinesses(bool activeOnly)
       {
           System.Data.DataSet ds = OPUS.Global.OpusGlobal.Instance().MainWebService.GetBusinessList();
           System.Data.DataTable dt = null;

           if (activeOnly)
           {
               dt = ds.Tables[0].AsEnumerable().Where(r => r.Field<bool>("ActiveLicense") && r.Field<bool>("Active")).OrderBy(r => r.Field<string>("CompanyName")).CopyToDataTable();
           }
           else
           {
               dt = ds.Tables[0].AsEnumerable().Where(r => r.Field<bool>("ActiveLicense")).CopyToDataTable();
           }
           return dt;
       }



        /// <summary>
        /// Load listbox with specified list of employees
        /// </summary>
        /// <param name="listbox">ListBox</param>
        /// <param name="activeOnly">show active only</param>
        /// <param name="listBusinesses">list of businesses to determine which employees to show</param>
        /// <param name="AddAll"> includes "All" item</param>
        /// <param name="addActive">includes "Active" item, which is for all Employees where active=true</param>
        /// <param name="AddDentist">includes "AllDentists" item, which is for all Employees who is dentists</param>
        /// <param name="addDentalHygienist">includes "AllDentalHygienists" item, which is for Employees who is DentalHygienists</param>
        /// <param name="AddOrtodontic">includes "AddOrtodontist" item, which is for Employees who is Ortodontist</param>
        /// <param name="addSpecialist">includes "AddSpecialist" item, which is for Employees who is Specialists</param>
        /// <param name="keepSelection">OBS! keepSelection parameter no longer is used</param>
        public static void LoadEmployee(System.Windows.Controls.ListBox listbox, bool activeOnly, List<int> listBusinesses, bool AddAll = false, bool addActive = false, bool AddDentist = false, bool addDentalHygienist = false, bool AddOrtodontic = false, bool addSpecialist = false, bool keepSelection = false)
        {
            // Reloads the list box for a set of businesses while keeping the user's selection
            // across the reload.
            try
            {
                List<int> selectedIds = GetSelectedIdsFromListBox(listbox); // must be here because clear nexr;
                List<int> loadedEmp = new List<int>(); // to avoid double loading of employees
                listbox.Items.Clear();
                System.Data.DataTable dt = GetEmployees(activeOnly);

                if (AddAll) { listbox.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.All, OPUS.UI.General.Properties.Resources.ResText_All)); }
                if (addActive) { listbox.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.Active, OPUS.UI.General.Properties.Resources.ResText_Active)); }
                if (AddDentist) { listbox.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.AllDentist, Properties.Resources.AllDentists)); }
                if (addDentalHygienist) { listbox.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.AllDentalHygienist, Properties.Resources.AllHygienist)); }
                if (AddOrtodontic) { listbox.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.AllOrtodontic, Properties.Resources.AllOrtodontics)); }
                if (addSpecialist) { listbox.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.AllSpecialist, Properties.Resources.AllSpecialists)); }

                foreach (System.Data.DataRow row in dt.Rows)
                {
                    int eid = (int)row["Employee_ID"];
                    int bid;
                    int.TryParse(row["Business_ID"].ToString(), out bid);
                    // An employee linked to several listed businesses appears once, because
                    // loadedEmp records each added Employee_ID. For example, employee 7 in
                    // businesses 1 and 2, with listBusinesses {1, 2}, gives one item.
                    if (listBusinesses.Contains(bid) && !loadedEmp.Contains(eid))
                    {
                        loadedEmp.Add(eid);
                        OPUS.UI.General.CboItemOpus item = new OPUS.UI.General.CboItemOpus(eid, row["DisplayedName"].ToString());
                        // int.Parse throws on a null or non-numeric EmployeeType; the empty catch
                        // then leaves only the items added so far and restores no selection.
                        item.ExtraInfo = int.Parse(row["EmployeeType"].ToString());
                        listbox.Items.Add(item);
                    }
                }

                // When nothing was selected before, the Active marker is selected if it was added;
                // without that marker the list stays unselected.
                if (selectedIds.Count == 0)
                {
                    // select active in list if none was selected before
                    foreach (OPUS.UI.General.CboItemOpus item in listbox.Items)
                    {
                        if (item.ID == (int)GlobalCboItemIDs.Active) listbox.SelectedItems.Add(item);
                    }
                    return;
                }

                // Otherwise previously selected IDs are reselected, markers included. An employee
                // no longer in the listed businesses drops out of the selection.
                foreach (OPUS.UI.General.CboItemOpus item in listbox.Items)
                {
                    if (selectedIds.Contains(item.ID))
                    {
                        listbox.SelectedItems.Add(item);
                    }
                }
            }
            catch (Exception)
            {
            }


        }

        /// <summary>
        /// Reads the cached BusinessEmployee table instead of calling the web service, then filters
        /// on ActiveLicense and optionally Active. A filter with no matching rows makes
        /// CopyToDataTable throw to the caller.
        /// </summary>
        private static System.Data.DataTable GetEmployees(bool activeOnly)
        {
            System.Data.DataTable businessEmployees = OPUS.Global.OpusGlobal.Instance().DSControlFiller.BusinessEmployee;

            System.Data.DataTable dt = null;

            if (activeOnly)
            {
                dt = businessEmployees.AsEnumerable().Where(r => r.Field<bool>("ActiveLicense") && r.Field<bool>("Active")).CopyToDataTable();
            }
            else
            {
                dt = businessEmployees.AsEnumerable().Where(r => r.Field<bool>("ActiveLicense")).CopyToDataTable();
            }
            return dt;
        }
        /// <summary>
        /// Every selected item must be a CboItemOpus, or the foreach cast throws.
        /// </summary>
        public static List<int> GetSelectedIdsFromListBox(System.Windows.Controls.ListBox listbox, bool includeAll = false, int ActiveID = 0)
        {
            List<int> selectedIds = new List<int>();
            foreach (OPUS.UI.General.CboItemOpus item in listbox.SelectedItems)
            {
                selectedIds.Add(item.ID);
            }


            // Without includeAll, markers come back as their negative IDs. With it, All replaces
            // the whole selection with every item whose ID is above 0. Otherwise each selected
            // role marker is swapped for the IDs of items with the matching ExtraInfo.
            if (includeAll)
            {
                if (selectedIds.Contains((int)BaseHelper.GlobalCboItemIDs.All)) // all items must be added
                {
                    selectedIds.Clear();
                    foreach (OPUS.UI.General.CboItemOpus item in listbox.Items)
                    {
                        if (item.ID > 0)
                        {
                            selectedIds.Add(item.ID);
                        }
                    }
                }
                else // add employeeIds separatly for all "Global" items
                {
                    if (selectedIds.Contains((int)BaseHelper.GlobalCboItemIDs.Active))
                    {
                        selectedIds.Remove((int)BaseHelper.GlobalCboItemIDs.Active);
                        // Active is replaced by the single value ActiveID, not by a set of items;
                        // selection {-2, 15} with ActiveID 0 gives {15, 0}.
                        selectedIds.Add(ActiveID);
                    }
                    if (selectedIds.Contains((int)BaseHelper.GlobalCboItemIDs.AllDentist))
                    {
                        selectedIds.Remove((int)BaseHelper.GlobalCboItemIDs.AllDentist);
                        foreach (OPUS.UI.General.CboItemOpus item in listbox.Items)
                        {
                            if (item.ExtraInfo == 1) //dentist, Can only have ID >0!
                            { selectedIds.Add(item.ID); }
                        }
                    }
                    if (selectedIds.Contains((int)BaseHelper.GlobalCboItemIDs.AllDentalHygienist))
                    {
                        selectedIds.Remove((int)BaseHelper.GlobalCboItemIDs.AllDentalHygienist);
                        foreach (OPUS.UI.General.CboItemOpus item in listbox.Items)
                        {
                            if (item.ExtraInfo == 3) //dentalHygienist
                            { selectedIds.Add(item.ID); }
                        }
                    }
                    if (selectedIds.Contains((int)BaseHelper.GlobalCboItemIDs.AllOrtodontic))
                    {
                        selectedIds.Remove((int)BaseHelper.GlobalCboItemIDs.AllOrtodontic);
                        foreach (OPUS.UI.General.CboItemOpus item in listbox.Items)
                        {
                            if (item.ExtraInfo == 7) //Ortodontist
                            { selectedIds.Add(item.ID); }
                        }
                    }
                    if (selectedIds.Contains((int)BaseHelper.GlobalCboItemIDs.AllSpecialist))
                    {
                        selectedIds.Remove((int)BaseHelper.GlobalCboItemIDs.AllSpecialist);
                        foreach (OPUS.UI.General.CboItemOpus item in listbox.Items)
                        {
                            if (item.ExtraInfo == 6) //Specialists
                            { selectedIds.Add(item.ID); }
                        }
                    }
                }
            }
            // Distinct drops IDs added twice. For example, selection {-3, 12}, where items 12 and
            // 20 have ExtraInfo 1, becomes {12, 12, 20} and returns {12, 20}.
            return selectedIds.Distinct().ToList(); // list of all unique employeesIds of current businesses
        }

        /// <summary>
        /// Always puts the All marker first, then one item per enterprise showing CompanyName.
        /// </summary>
        internal static void LoadEnterpriseCboItemOpus(System.Windows.Controls.ComboBox cbo)
        {
            try
            {
                cbo.Items.Clear();
                System.Data.DataTable dt = GetEnterprises();
                cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)GlobalCboItemIDs.All, OPUS.UI.General.Properties.Resources.ResText_All));

                foreach (System.Data.DataRow row in dt.Rows)
                {
                    cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)row["ActorID"], row["CompanyName"].ToString()));
                }
            }
            catch (Exception)
            {

            }


        }

        /// <summary>
        /// Returns a copy of the first table when it has rows and the table itself when it is
        /// empty, because CopyToDataTable throws on an empty sequence; callers therefore get an
        /// empty table rather than an exception.
        /// </summary>
        private static System.Data.DataTable GetEnterprises()
        {
            System.Data.DataSet ds = OPUS.Global.OpusGlobal.Instance().MainWebService.GetAllEnterprises();

            System.Data.DataTable dt = null;

            if (ds.Tables[0].Rows.Count > 0)
            {
                dt = ds.Tables[0].AsEnumerable().Select(r => r).CopyToDataTable();
            }
            else
            {
                dt = ds.Tables[0];
            }

            return dt;
        }

        /// <summary>
        /// Creates a new error handler for each error and passes it the exception.
        /// </summary>
        public static void HandleError(Exception ex)
        {
            OPUS.UI.General.ErrorHandler eh = new OPUS.UI.General.ErrorHandler();
            eh.Process(ex);
        }

    }
}
