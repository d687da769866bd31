/*
 * Lists a business's resources and lets the user add, rename, activate or deactivate and save them
 * one at a time. DS lazily queries the Resource table for rows of resource type 2 that belong to
 * the business, and Resources lazily turns those rows into BusinessResource objects. ResourceName
 * and ResourceActive write through to SelectedResource, whose setters track Changed, and each edit
 * re-raises the Changed, NotChanged and Selected flags. Saving is delegated to the selected
 * BusinessResource. On success both caches are cleared, so the next read of Resources reloads from
 * the database.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Input;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;
using Rallavik.UI.Wpf.MVVM;
using Rallavik.UI.Wpf.Properties;

namespace Rallavik.UI.Wpf.ViewModel {
    public class BusinessResourceViewModel : ObservableObject {

        private OpenBusinessResourceEventArgs openArgs;
        private ObservableCollection<BusinessResource> _resources;
        private BusinessResource _selectedResource;
        /// <summary>
        /// Cached query result. When it is null, DS fetches it again on the next read.
        /// </summary>
        private DataSet ds;
        public View.BusinessResourceView View { get; set; }
        
        public BusinessResourceViewModel(OpenBusinessResourceEventArgs openArgs) {
            this.openArgs = openArgs;
        }

        public ObservableCollection<BusinessResource> Resources {
            // Built on first read. After a successful save _resources is set to null, so the
            // raised change makes the binding read here again and reload.
            get { return _resources ?? (_resources = GetResources()); }
            set {
                _resources = value;
                RaisePropertyChanged("Resources");
            }
        }

        public DataSet DS {
            get {
                if (ds == null) {
                    List<SqlParameter> parameters = new List<SqlParameter>();
                    parameters.Add(new SqlParameter("@BusinessID", openArgs.BusinessID));
                    // ResourceType 2 is the same value that BusinessResource.Save inserts, so a
                    // newly inserted resource appears here after a reload.
                    ds = DatabaseFactory.ExecuteDataSet("SELECT * FROM Resource WHERE ResourceType = 2 AND ResourceTypeID = @BusinessID", null, parameters);
                }

                return ds;
            }
        }

        private ObservableCollection<BusinessResource> GetResources() {
            // Assigns the field as well as returning it, so the getter's ?? assignment stores the
            // same instance.
            _resources = new ObservableCollection<BusinessResource>();
            foreach (DataRow dr in DS.Tables[0].Rows) {
                _resources.Add(new BusinessResource(openArgs.BusinessID, (int)dr["ResourceID"], dr["ResourceName"].ToString(), (bool)dr["Active"]));
            }
            return _resources;
        }

        public BusinessResource SelectedResource {
            get { return _selectedResource; }
            set {
                // Selecting a row changes what ResourceName, ResourceActive and the three flags
                // report, so all of them are raised.
                _selectedResource = value;
                RaisePropertyChanged("SelectedResource");
                RaisePropertyChanged("ResourceName");
                RaisePropertyChanged("ResourceActive");
                RaiseProperties();
            }
        }

        public string ResourceName {
            get {
                // Reads through to the selected item, so a selection must exist before the view
                // reads this.
                return SelectedResource.DisplayedName;
            }
            set {
                SelectedResource.DisplayedName = value;
                // The DisplayedName setter may have just set Changed, so the dependent flags are
                // raised again.
                RaiseProperties();
            }
        }

        public bool ResourceActive {
            get {
                return SelectedResource.Active;
            }
            set {
                SelectedResource.Active = value;
                RaiseProperties();
            }
        }

        public bool Changed {
            get {
                // Returns false when nothing is selected. Otherwise it returns the item's own
                // flag, which its setters set on any real change and Save clears.
                if (SelectedResource == null) {
                    return false;
                }

                return SelectedResource.Changed;
            }
        }

        public bool NotChanged {
            get {
                return !Changed;
            }
        }

        public bool Selected {
            get {
                if (SelectedResource == null)
                    return false;

                return true;
            }
        }

        public ICommand CloseTask {
            get { return new RelayCommand(ExecuteCloseTask); }
        }        

        public ICommand NewTask {
            get { return new RelayCommand(ExecuteNewTask); }
        }

        public ICommand SaveTask {
            get { return new RelayCommand(ExecuteSaveTask); }
        }

        private void ExecuteCloseTask() {
            View.Close();
        }

        private void ExecuteNewTask() {
            // ID -1 marks an unsaved resource. The constructor already sets Changed for negative
            // IDs, so the next line only repeats that. The default name comes from a resource
            // string.
            BusinessResource n = new BusinessResource(openArgs.BusinessID, -1, Rallavik.UI.Wpf.Properties.Resources.MoveBookingsFromResourceView_New, true);
            n.Changed = true;
            // Reading Resources loads the list first if it has not been built yet. The new item is
            // then appended and selected.
            Resources.Add(n);
            SelectedResource = n;
            RaisePropertyChanged("Resources");
            RaiseProperties();
        }

        private void ExecuteSaveTask() {

            // Stays false when nothing is selected, when the selected item has no change, or when
            // its name is already taken.
            bool ok = false;

			// Only the selected resource is written. Other edited items in the list keep their
			// pending changes.
			if (SelectedResource != null) {
				ok = SelectedResource.Save();
			}

            if (ok) {
                // Dropping both caches forces a fresh query on the next read, so the list picks up
                // the ID assigned to a newly inserted resource.
                _resources = null;
                ds = null;
                RaisePropertyChanged("Resources");
                RaiseProperties();
            }
        }

        private void RaiseProperties() {
            RaisePropertyChanged("Changed");
            RaisePropertyChanged("NotChanged");
            RaisePropertyChanged("Selected");
        }
    }

    /// <summary>
    /// Editable copy of one Resource row. An ID below zero means the row has not been inserted yet.
    /// </summary>
    public class BusinessResource {
        private int _businessID;
        private int _id;
        private bool _active;
        private string _displayedName;

        public BusinessResource(int businessID, int id, string displayedName, bool active) {
            _businessID = businessID;
            _id = id;
            _displayedName = displayedName;
            _active = active;

            // New items start as changed so they can be saved without any edit. Loaded items start
            // unchanged.
            if (id < 0) {
                Changed = true;
            }
            else {
                Changed = false;
            }
        }

        public int ID {
            get { return _id; }
            set {
                // Each setter marks Changed only when the value actually differs. Assigning the
                // same value leaves the flag as it was.
                if (_id != value)
                    Changed = true;

                _id = value;
            }
        }

        public bool Active {
            get { return _active; }
            set {
                if (_active != value)
                    Changed = true;

                _active = value;
            }
        }

        public string DisplayedName {
            get { return _displayedName; }
            set {
                if (_displayedName != value)
                    Changed = true;

                _displayedName = value;
            }
        }

        public bool Changed { get; set; }

        public override string ToString() {
            return _displayedName;
        }

        internal bool Save() {
            // Unchanged items return false, so the view model does not reload.
            if (Changed) {

                List<SqlParameter> nameParameters = new List<SqlParameter>();
                nameParameters.Add(new SqlParameter("@ResourceName", (object)DisplayedName ?? DBNull.Value));
                // Looks up every Resource row with this name, whatever its business. A null name
                // is sent as DBNull.
                DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT ResourceID FROM Resource WHERE ResourceName = @ResourceName", null, nameParameters);
                // Saving goes ahead when no row has the name or when the first match is this item.
                // Example: renaming resource 7 to a name held by resource 9 returns ID 9, so the
                // message is shown and false is returned. Keeping resource 7's own name returns 7
                // and passes.
                if (ds.Tables[0].Rows.Count == 0 || (int)ds.Tables[0].Rows[0]["ResourceID"] == this.ID) {
                    if (ID < 0) {
                        List<SqlParameter> parameters = new List<SqlParameter>();
                        parameters.Add(new SqlParameter("@ResourceName", DisplayedName));
                        parameters.Add(new SqlParameter("@BusinessID", _businessID));
                        parameters.Add(new SqlParameter("@Active", Active));

                        StringBuilder sb = new StringBuilder();
                        sb.Append("INSERT INTO [dbo].[Resource] \n");
                        sb.Append("            ([ResourceName], \n");
                        sb.Append("             [Description], \n");
                        sb.Append("             [ResourceType], \n");
                        sb.Append("             [ResourceTypeID], \n");
                        sb.Append("             [Active]) \n");
                        sb.Append("VALUES      (@ResourceName, \n");
                        // Description gets the same name, and ResourceType is fixed to 2 to match
                        // the view model's list query.
                        sb.Append("             @ResourceName, \n");
                        sb.Append("             2, \n");
                        sb.Append("             @BusinessID, \n");
                        sb.Append("             @Active); ");
                        // The trailing SELECT returns the new row's identity value as the scalar
                        // result.
                        sb.Append("SELECT @@IDENTITY ");

                        // Assigning through the ID setter marks Changed again because -1 differs,
                        // so Changed is reset to false right after.
                        ID = DatabaseFactory.ExecuteScalar(sb.ToString(), null, parameters);
                        Changed = false;
                    }
                    else {
                        List<SqlParameter> parameters = new List<SqlParameter>();
                        parameters.Add(new SqlParameter("@ResourceID", this.ID));
                        parameters.Add(new SqlParameter("@ResourceName", this.DisplayedName));
                        parameters.Add(new SqlParameter("@Active", this.Active));

                        StringBuilder sb = new StringBuilder();
                        sb.Append("UPDATE [dbo].[Resource] \n");
                        sb.Append("SET    [ResourceName] = @ResourceName, \n");
                        sb.Append("       [Description] = @ResourceName, \n");
                        sb.Append("       [Active] = @Active \n");
                        // The update keeps Description equal to the name, as the insert does.
                        sb.Append("WHERE  ResourceID = @ResourceID ");

                        DatabaseFactory.ExecuteNonQuery(sb.ToString(), null, parameters);
                        Changed = false;
                    }
                    
                    return true;
                }
                else {
                    MessageBox.Show(Resources.BusinessResourceView_Message_NameNotUnique);
                    return false;
                }
            }
            else {
                return false;
            }
        }
    }
}
