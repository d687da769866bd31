/*
 * Lets a WPF view edit districts and the businesses linked to them, working on one cached DataSet
 * with "District", "Business" and "lnkDistrictBusiness" tables loaded through DistrictController.
 * The lists the view binds to are rebuilt from that DataSet on every read. Edits therefore only
 * change rows and then raise property-changed notifications so the view reads again. Connect,
 * disconnect, rename and new set Changed. Undo, delete and a successful save clear Changed and
 * drop the DataSet, so the next read reloads it from the controller. Closing with pending changes
 * asks whether to save or discard them.
 */
namespace Rallavik.UI.Wpf.ViewModel
{
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.UI.Wpf.MVVM;
using System.Windows;
using OPUS.BusinessLogic.Controllers;
using System.Data;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;
using System.Collections.ObjectModel;

    public class DistrictViewModel : ObservableObject
    {
        OpenDistrictEventArgs e;
        /// <summary>
        /// Cached DataSet: null means it has not been loaded yet or was dropped after save, undo or
        /// delete, and DS then reloads it on first access.
        /// </summary>
        DataSet ds;

        /// <summary>
        /// Each of these three collections is replaced by a new instance whenever its property is
        /// read, so a reference kept from an earlier read does not follow later edits.
        /// </summary>
        ObservableCollection<CboItemOpus> _districts;
        ObservableCollection<CboItemOpus> _businessToConnect;
        ObservableCollection<CboItemOpus> _businessAlreadyConnected;
        CboItemOpus _selectedDistrict;
        CboItemOpus _selectedBusinessConnect;   // Business selected to connect with district
        CboItemOpus _selectedBusinessDisconnect;   // Business selected to disconnect with district
        bool _changed;

        DistrictController _controller;

        public DistrictViewModel(OpenDistrictEventArgs e)
        {
            this.e = e;
            this.Controller = new DistrictController();
        }

        public Rallavik.UI.Wpf.View.DistrictView View { get; set; }

        public DistrictController Controller { get { return _controller; } set { _controller = value; } }
        /// <summary>
        /// The setter raises no notification, so every caller that changes Changed must raise
        /// "Changed" and "NotChanged" itself to refresh the bound state; the flag also gates the
        /// New, Undo and Save commands.
        /// </summary>
        public bool Changed { get { return _changed; } set { _changed = value; } }
        public bool NotChanged { get { return !Changed; } }


        /// <summary>
        /// Loads the DataSet from the controller on first access and returns the same instance
        /// until one of the tasks sets ds back to null.
        /// </summary>
        public DataSet DS
        {
            get
            {
                if (ds == null)
                {
                    ds = GetDataSet();
                }
                return ds;
            }
        }

        /// <summary>
        /// Builds a fresh list from the District table on each read, so it reflects renames and new
        /// rows written into the DataSet; DistrictID must hold an int or the cast throws.
        /// </summary>
        public ObservableCollection<CboItemOpus> Districts
        {
            get
            {
                _districts = new ObservableCollection<CboItemOpus>();
                foreach (DataRow d in DS.Tables["District"].Rows)
                {
                    _districts.Add(new CboItemOpus((int)d["DistrictID"], d["DistrictName"].ToString()));
                }
                return _districts;
            }
        }


        public CboItemOpus SelectedDistrict
        {
            get { return _selectedDistrict; }
            // Besides storing the item, the setter announces every property derived from the
            // selection so the view recomputes the name box and both business lists for the new
            // district.
            set
            {
                _selectedDistrict = value;
                this.RaisePropertyChanged("SelectedName");
                this.RaisePropertyChanged("BusinessToConnect");
                this.RaisePropertyChanged("BusinessAlreadyConnected");
                this.RaisePropertyChanged("Selected");
            }
        }

        public bool Selected
        {
            get
            {
                if (SelectedDistrict != null)
                    return true;
                return false;
            }
        }

        /// <summary>
        /// Offers only businesses that have no link to any district, because the filter uses the
        /// links of all districts. For example, if business 7 is linked to district 2, it is absent
        /// here even while district 3 is selected.
        /// </summary>
        public ObservableCollection<CboItemOpus> BusinessToConnect
        {
            get
            {
                // All conected businesses
                List<int> conectedBusinesses = this.AllConnectedBusinesses;

                _businessToConnect = new ObservableCollection<CboItemOpus>();
                foreach (DataRow d in DS.Tables["Business"].Rows)
                {
                    // "business" not connected in TABLE "lnkDistrictBusiness"
                    if (!conectedBusinesses.Contains((int)d["ActorID"]))
                    {
                        _businessToConnect.Add(new CboItemOpus((int)d["ActorID"], d["DisplayedName"].ToString()));
                    }
                }
                return _businessToConnect;
            }
        }

        /// <summary>
        /// Lists the businesses linked to the selected district; with no district selected the ID
        /// list is empty, so the result is empty too.
        /// </summary>
        public ObservableCollection<CboItemOpus> BusinessAlreadyConnected
        {
            get
            {
                List<int> businessesConected = this.SelectedDistrictConnectedBusinesses;

                _businessAlreadyConnected = new ObservableCollection<CboItemOpus>();
                foreach (DataRow d in DS.Tables["Business"].Rows)
                {
                    if (businessesConected.Contains((int)d["ActorID"]))
                    {
                        _businessAlreadyConnected.Add(new CboItemOpus((int)d["ActorID"], d["DisplayedName"].ToString()));
                    }
                }
                return _businessAlreadyConnected;
            }
        }

        /// <summary>
        /// Deleted rows are skipped because reading a column from a DataRow in the Deleted state
        /// throws, and a pending disconnect must already count as free. A business linked to
        /// several districts appears once per link.
        /// </summary>
        public List<int> AllConnectedBusinesses
        {
            get
            {
                List<int> conectedBusinesses = new List<int>();
                // "business" connected in TABLE "lnkDistrictBusiness"
                foreach (DataRow d in DS.Tables["lnkDistrictBusiness"].Rows)
                {
                    if (d.RowState != DataRowState.Deleted)
                    {
                        conectedBusinesses.Add((int)d["Business_ID"]);
                    }
                }
                return conectedBusinesses;
            }
        }

        public List<int> SelectedDistrictConnectedBusinesses
        {
            get
            {
                List<int> conectedBusinesses = new List<int>();
                // Returns an empty list when nothing is selected, so dependent properties can read
                // it safely before a selection is made.
                if (SelectedDistrict != null)
                {
                    // "business" connected in TABLE "lnkDistrictBusiness"
                    foreach (DataRow d in DS.Tables["lnkDistrictBusiness"].Rows)
                    {
                        // Not put name if deleted
                        if (d.RowState != DataRowState.Deleted && SelectedDistrict.ID == (int)d["District_ID"])
                        {
                            conectedBusinesses.Add((int)d["Business_ID"]);
                        }
                    }
                }
                return conectedBusinesses;
            }
        }


        /// <summary>
        /// Reading returns an empty string when no district is selected. Writing needs a selected
        /// district: it puts the new name into the matching District row and into the selected
        /// combo item so that both stay in step.
        /// </summary>
        public string SelectedName
        {
            get
            {
                if (SelectedDistrict != null)
                    return SelectedDistrict.DisplayedName;
                return "";
            }
            set
            {
                foreach (DataRow d in DS.Tables["District"].Rows)
                {
                    if ((int)d["DistrictID"] == SelectedDistrict.ID)
                    {
                        d["DistrictName"] = value;
                    }
                    Changed = true;
                    SelectedDistrict.UpdateName(value);
                    RaisePropertyChanged("Changed");
                    RaisePropertyChanged("NotChanged");
                }
            }
        }

        public CboItemOpus SelectedBusinessConnect
        {
            get { return _selectedBusinessConnect; }
            set 
            { 
                _selectedBusinessConnect = value; 
            }
        }

        public CboItemOpus SelectedBusinessDisconnect
        {
            get { return _selectedBusinessDisconnect; }
            set { _selectedBusinessDisconnect = value; }
        }

        /// <summary>
        /// Every read of a command property creates a new RelayCommand, and its CanExecute lambda
        /// checks the current state each time it is evaluated.
        /// </summary>
        public System.Windows.Input.ICommand ConnectSelectedTask
        {
            get { return new RelayCommand(ExecuteConnectSelected, () => { return SelectedBusinessConnect != null; }); }
        }

        public System.Windows.Input.ICommand DisconnectSelectedTask
        {
            get { return new RelayCommand(ExecuteDisconnectSelected, () => { return (SelectedBusinessDisconnect != null); }); }
        }

        public System.Windows.Input.ICommand NewTask
        {
            get { return new RelayCommand(ExecuteNewTask, () => { return Changed == false; }); }
        }

        public System.Windows.Input.ICommand UndoTask
        {
            get { return new RelayCommand(ExecuteUndoTask, () => { return Changed == true; }); }
        }

        public System.Windows.Input.ICommand DeleteTask
        {
            get
            {
                return new RelayCommand(ExecuteDeleteTask, () => { return SelectedDistrict != null; }); 
            }
        }

        public System.Windows.Input.ICommand SaveTask
        {
            get 
            {
                // Saving is enabled only when there are edits and the selected name is non-blank
                // and not already used by another district.
                return new RelayCommand(ExecuteSaveTask, () => { return Changed == true && IsListNameValid()==true; }); 
            }
        }

        public System.Windows.Input.ICommand CloseTask
        {
            get
            {
                return new RelayCommand(ExecuteCloseTask);
            }
        }


        /// <summary>
        /// Adds a link row in the Added state using the selected district's ID. For a district
        /// created with New that ID is still -1, and Save rewrites it once the real ID is known.
        /// </summary>
        private void ExecuteConnectSelected()
        {
            // Put in DataSet
            DataRow lnk = DS.Tables["lnkDistrictBusiness"].NewRow();
            lnk["District_ID"] = SelectedDistrict.ID;
            lnk["Business_ID"] = SelectedBusinessConnect.ID;
            DS.Tables["lnkDistrictBusiness"].Rows.Add(lnk);

            Changed = true;
            RaisePropertyChanged("BusinessToConnect");
            RaisePropertyChanged("BusinessAlreadyConnected");
        }

        /// <summary>
        /// Removes the first live link matching the selected district and business. Delete drops an
        /// Added row from the table at once and only marks other rows Deleted. The break right
        /// after it ends the enumeration before a changed Rows collection is visited again.
        /// </summary>
        private void ExecuteDisconnectSelected()
        {
            // Remove from DataSet
            foreach (DataRow d in DS.Tables["lnkDistrictBusiness"].Rows)
            {
                if (d.RowState != DataRowState.Deleted && SelectedDistrict.ID == (int)d["District_ID"] && SelectedBusinessDisconnect.ID == (int)d["Business_ID"])
                {
                    d.Delete();
                    break;
                }
            }

            Changed = true;
            RaisePropertyChanged("BusinessToConnect");
            RaisePropertyChanged("BusinessAlreadyConnected");
        }

        /// <summary>
        /// A new district gets -1 as a temporary ID, and a matching row is added to the District
        /// table. Lists rebuilt from the DataSet then show it, and Save can tell from the negative
        /// ID that it is unsaved.
        /// </summary>
        private void ExecuteNewTask()
        {
            CboItemOpus newDistrict = new CboItemOpus(-1, Properties.Resources.District_NewName);
            Districts.Add(newDistrict);
            SelectedDistrict = newDistrict;

            DataRow r = DS.Tables["District"].NewRow();
            r["DistrictID"] = SelectedDistrict.ID;
            r["DistrictName"] = SelectedDistrict.DisplayedName;
            DS.Tables["District"].Rows.Add(r);

            Changed = true;
        }

        /// <summary>
        /// Undo simply drops the cached DataSet, so every edit since the last load is lost and the
        /// lists reload from the controller.
        /// </summary>
        private void ExecuteUndoTask()
        {
            ds = null;
            Changed = false;
            SelectedDistrict = null;
            this.RaisePropertyChanged("Districts");
            this.RaisePropertyChanged("Changed");
            this.RaisePropertyChanged("NotChanged");
        }

        /// <summary>
        /// Nothing happens unless the user confirms. After the controller deletes the district, the
        /// DataSet is dropped so the lists reload without it.
        /// </summary>
        private void ExecuteDeleteTask()
        {
            if (!ConfirmDelete())
                return;

            Delete();
            Changed = false;
            ds = null;
            RaisePropertyChanged("Districts");
            RaisePropertyChanged("Changed");
            RaisePropertyChanged("NotChanged");
        }

        private void ExecuteSaveTask()
        {
            // The state is reset only on success; after a failed save Changed stays true and the
            // edited DataSet is kept for another attempt.
            if (Save())
            {
                Changed = false;
                ds = null;
                RaisePropertyChanged("Districts");
                RaisePropertyChanged("Changed");
                RaisePropertyChanged("NotChanged");
            }
        }

        /// <summary>
        /// With pending changes and an invalid name, the only choice offered is to discard and
        /// close. With a valid name, answering yes saves and closes only if the save succeeds, and
        /// answering no closes without saving. Without changes the view closes directly.
        /// </summary>
        private void ExecuteCloseTask()
        {
            if (Changed)
            {
                if (!IsListNameValid())
                {
                    if (ConfirmDiscardChanges())
                        View.Close();
                    else
                    {
                        return;
                    }
                }
                else
                {
                    if (ConfirmSave())
                    {
                        if (Save())
                        {
                            View.Close();
                                return;
                        }
                    }
                    else
                    {
                        View.Close();
                            return;
                    }
                }
            }
            else
            { 
                View.Close();
            }
        }


        private DataSet GetDataSet()
        {
            return Controller.GetDistrictData();
        }

        /// <summary>
        /// Saves districts first and links second, so a new district has a database ID before its
        /// links are written. If the district save fails, links are not saved and false is
        /// returned.
        /// </summary>
        private bool Save()
        {
            if (Controller.SaveDistrict(DS))
            {
                // A negative ID marks a district added with New. Its real ID is looked up by name,
                // which IsListNameValid keeps unique. For example, if the lookup returns 12, every
                // link row holding District_ID -1 is rewritten to 12 before the links are saved.
                if (SelectedDistrict.ID < 0)
                {
                    int newDistrictId = Controller.GetDistrictID(this.SelectedName);
                    if (newDistrictId > 0)
                    {
                        // Update SelectedDistrict.ID in datatable ----------TableName.Lnk.District_ID----------
                        foreach (DataRow d in DS.Tables["lnkDistrictBusiness"].Rows)
                        {
                            if (SelectedDistrict.ID == (int)d["District_ID"])
                            {
                                d["District_ID"] = newDistrictId;
                            }
                        }
                    }
                }

                return Controller.SaveLnkDistrictBusiness(DS);
            }
            return false;
        }

        private void Delete()
        {
            // Deletes through the controller right away by the selected ID, independent of the
            // DataSet, so edits still pending there are dropped by the caller afterwards.
            Controller.DeleteDistrict(SelectedDistrict.ID);
        }



        private bool ConfirmSave()
        {
            // Defaults to No, so pressing Enter or closing the box counts as declining to save.
            return MessageBoxResult.Yes == MessageBox.Show(this.View, Rallavik.UI.Wpf.Properties.Resources.DistrictViewModel_ConfirmSave, 
                Rallavik.UI.Wpf.Properties.Resources.ResText_Save, 
                MessageBoxButton.YesNo, 
                MessageBoxImage.Question, 
                MessageBoxResult.No); 
        }

        private bool ConfirmDiscardChanges()
        {
            return MessageBoxResult.Yes == MessageBox.Show(this.View, Rallavik.UI.Wpf.Properties.Resources.DistrictViewModelCloseDialog_DiscardChanges,
                Rallavik.UI.Wpf.Properties.Resources.ResText_Save,
                MessageBoxButton.YesNo,
                MessageBoxImage.Question,
                MessageBoxResult.No);
        }

        /// <summary>
        /// Rejects a blank name or no selection. The name is also rejected if any other district,
        /// compared case-insensitively, already uses it; for example, renaming to "north" fails
        /// when a different ID is named "North". Districts is rebuilt from the DataSet here, so
        /// renames already written to rows are included.
        /// </summary>
        private bool IsListNameValid()
        {
            if (string.IsNullOrWhiteSpace(SelectedName))
                return false;

            if (SelectedDistrict == null)
            {
                return false;
            }

            // Check for duplicate list name
            if (!Districts.Any(n => n.DisplayedName.ToLower() == SelectedName.ToLower() && !(n.ID == SelectedDistrict.ID)))
                return true;
            return false;
        }

        private bool ConfirmDelete()
        {
            // Shows the selected district's name in the prompt, and like the other prompts it
            // treats anything but Yes as No.
            return MessageBoxResult.Yes == MessageBox.Show(this.View,
                string.Format(Rallavik.UI.Wpf.Properties.Resources.DistrictViewModel_ConfirmDelete, SelectedName),
                Rallavik.UI.Wpf.Properties.Resources.Restext_Delete,
                MessageBoxButton.YesNo,
                MessageBoxImage.Question,
                MessageBoxResult.No);
        }
    }
}
