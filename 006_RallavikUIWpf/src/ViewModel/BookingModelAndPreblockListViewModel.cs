/*
 * A WPF view model for a modal dialog that edits named lists of models: booking models, preblock
 * models, prescription lists or price lists, depending on the list type passed in. The constructor
 * maps that type to table and column names, loads a DataSet through the controller, and builds
 * Model and ModelList objects from it before showing the window. Selecting a list copies its name,
 * owner scope and connected models into editable properties. Every edit recomputes Changed by
 * comparing these against the selected list and a snapshot of its connections. Save writes the
 * list row and reconciles the link table through the controller, then reloads the DataSet and
 * rebuilds every list.
 */
#region Using Directives

using System;
using System.Linq;
using System.Windows;
using OPUS.Data.Main;
using OPUS.UI.General;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows.Input;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Global;
using Rallavik.UI.Wpf.MVVM;
using Rallavik.UI.Wpf.Properties;
using Rallavik.UI.Wpf.View;
using System.Data;
using OPUS.Main;

#endregion

namespace Rallavik.UI.Wpf.ViewModel
{
    public sealed class BookingModelAndPreblockListViewModel : ObservableObject
    {
        #region Data members

        /// <summary>
        /// Event arguments for the dialog. Their SelectedListType chooses the table names, the
        /// controller calls for load, save and delete, and the captions.
        /// </summary>
        private readonly OpenBookingModelAndPreblockListEventArgs _e;
        /// <summary>
        /// The dialog window, with this instance as its DataContext. Message boxes use it as their
        /// owner, and the close command closes it.
        /// </summary>
        private readonly BookingModelAndPreblockListView _frm;
        private bool _allChecked;
        private bool _busChecked;
        private bool _busVisible;
        private ObservableCollection<CboItemOpus> _businesses;
        private bool _changed;
        /// <summary>
        /// The current DataSet for the chosen list type. GetData replaces it after each save or
        /// delete, and GenerateLists rebuilds all lists from it.
        /// </summary>
        private DataSet _data;
        private bool _empChecked;
        private bool _empVisible;
        private ObservableCollection<CboItemOpus> _employees;
        private bool _entChecked;
        private bool _entVisible;
        private ObservableCollection<CboItemOpus> _enterprises;
        private CboItemOpus _selectedBusiness;
        private ConnectedModel _selectedConnected;
        private CboItemOpus _selectedEmployee;
        private CboItemOpus _selectedEnterprise;
        private ModelList _selectedModelList;
        private string _selectedName;
        private Model _selectedNotConnected;
        /// <summary>
        /// Table and column names that SetColumnNames fills for the list type. GenerateLists,
        /// CreateModelList, Save and UpdatelnkTable use them to read and write _data.
        /// </summary>
        private string _pkColumnModelId;
        private string _pkColumnModelListId;
        private string _fkColumnModelListId;
        private string _colModelName;
        private string _fkColumnModelId;
        private string _tableModel;
        private string _tableModelList;
        private string _tablelnkModelList;
        /// <summary>
        /// Copy of the selected list's ConnectedModels taken when the list is selected.
        /// ListContentsChanged compares against it to detect edits to the connections.
        /// </summary>
        private ConnectedModel[] _connectedModels;
        /// <summary>
        /// Starts true and is cleared only by UserCanSetupPrescriptionLists. When false,
        /// FilterLists hides other users' lists and NewTaskExecute forces employee scope.
        /// </summary>
        private bool _userHasAllPermission = true;

        #endregion

        #region Construction

        /// <summary>
        /// The constructor does all the work: it resolves names, creates the view, checks
        /// permission, loads the data and then blocks in ShowDialog until the window closes.
        /// </summary>
        public BookingModelAndPreblockListViewModel(OpenBookingModelAndPreblockListEventArgs e)
        {
            _e = e;
            // This must run before GetData and GenerateLists, because both use the table and
            // column names it sets.
            SetColumnNames();
            _frm = new BookingModelAndPreblockListView {DataContext = this};
            // For prescription lists, a user with neither update permission gets no dialog. The
            // constructor returns before any data is loaded or the window is shown.
            if (e.SelectedListType == ModelListType.Prescriptionlist && !UserCanSetupPrescriptionLists())
            {
                return;
            }
            GetData();
            GenerateLists();
            // AllModelLists is an auto-property that raises no notification, so the binding has to
            // be told after GenerateLists replaces the collection.
            RaisePropertyChanged("AllModelLists");
            _frm.ShowDialog();
        }

        #endregion

        #region Interface

        /// <summary>
        /// While true, the Checked setters leave the owner combo boxes alone. The SelectedModelList
        /// setter uses this so the list's stored owner is not replaced by the active actor.
        /// </summary>
        public bool Loading { get; set; }

        /// <summary>
        /// Drives CanExecute for NewTask (only when false), UndoTask and SaveTask (only when true),
        /// and the save prompt in CloseTaskExecute.
        /// </summary>
        public bool Changed
        {
            get => _changed;
            set
            {
                _changed = value;
                RaisePropertyChanged("Changed");
            }
        }

        /// <summary>
        /// Both collections are replaced by GenerateLists rather than edited in place. Callers
        /// raise AllModelLists themselves.
        /// </summary>
        public ObservableCollection<ModelList> AllModelLists { get; set; }
        public ObservableCollection<Model> AllModels { get; set; }

        public ModelList SelectedModelList
        {
            get => _selectedModelList;
            set
            {
                Loading = true;
                _selectedModelList = value;
                RaisePropertyChanged("SelectedModelList");
                RaisePropertyChanged("IsAnySelected");

                // when SelectedModelList is not null, fill all other controls with the according values,
                // this will be read by the methods GetList and IsChanged. 
                if (SelectedModelList != null)
                {
                    // Setting SelectedName runs IsChanged before _connectedModels is refreshed on
                    // the next lines.
                    SelectedName = SelectedModelList.ListName;
                    // The snapshot is a separate array, so edits to the list's ConnectedModels
                    // later show up as differences in ListContentsChanged.
                    _connectedModels = new ConnectedModel[SelectedModelList.ConnectedModels.Count];
                    SelectedModelList.ConnectedModels.CopyTo(_connectedModels, 0);

                    // Owner precedence is enterprise, then business, then employee, then all. The
                    // first scope with a value is selected and the scopes above it are cleared.
                    // For example, a list with only BusinessId 7 gets enterprise -1, business 7
                    // and BusinessChecked true.
                    if (SelectedModelList.EnterpriseId != null)
                    {
                        SetEnterprise(SelectedModelList.EnterpriseId.Value);
                        EnterpriseChecked = true;
                    }
                    else
                    {
                        // Looking up ID -1 makes SetEnterprise find no item unless a combo item
                        // has that ID, so the selection becomes null.
                        SetEnterprise(-1);
                        if (SelectedModelList.BusinessId != null)
                        {
                            SetBusiness(SelectedModelList.BusinessId.Value);
                            BusinessChecked = true;
                        }
                        else
                        {
                            SetBusiness(-1);
                            if (SelectedModelList.EmployeeId != null)
                            {
                                SetEmployee(SelectedModelList.EmployeeId.Value);
                                EmployeeChecked = true;
                            }
                            else
                            {
                                SetEmployee(-1);
                                AllChecked = true;
                            }
                        }
                    }
                }
                else
                {
                    _connectedModels = null;
                }
                Loading = false;
            }
        }

        public string SelectedName
        {
            get => _selectedName;
            set
            {
                _selectedName = value;
                RaisePropertyChanged("SelectedName");
                // changed directly (instead of by RaisePropertyChanged), to immediately enable save button.
                Changed = IsChanged(SelectedModelList);
            }
        }

        public ConnectedModel SelectedConnected
        {
            get => _selectedConnected;
            set
            {
                _selectedConnected = value;
                RaisePropertyChanged("SelectedConnected");
            }
        }

        public Model SelectedNotConnected
        {
            get => _selectedNotConnected;
            set
            {
                _selectedNotConnected = value;
                RaisePropertyChanged("SelectedNotConnected");
            }
        }

        /// <summary>
        /// Unlike the other three scope flags, this one does not recompute Changed. It only hides
        /// all three owner combo boxes.
        /// </summary>
        public bool AllChecked
        {
            get => _allChecked;
            set
            {
                _allChecked = value;
                RaisePropertyChanged("AllChecked");
                if (value)
                {
                    EnterpriseVisible = false;
                    BusinessVisible = false;
                    EmployeeVisible = false;
                }
            }
        }

        public bool EnterpriseChecked
        {
            get => _entChecked;
            set
            {
                _entChecked = value;
                RaisePropertyChanged("EnterpriseChecked");
                // changed directly (instead of by RaisePropertyChanged), to immediately enable save button.
                Changed = IsChanged(SelectedModelList);
                // Only the combo box for the chosen scope stays visible.
                if (value)
                {
                    EnterpriseVisible = true;
                    BusinessVisible = false;
                    EmployeeVisible = false;
                }
                // When the user ticks this scope, rather than a list selection setting it, the
                // combo box defaults to the active enterprise from OpusGlobal. The business and
                // employee setters do the same with the active business and employee.
                if (!Loading && value)
                {
                    SetEnterprise(OpusGlobal.Instance().ActiveEnterprise.ActorID);
                }
            }
        }

        public bool BusinessChecked
        {
            get => _busChecked;
            set
            {
                _busChecked = value;
                RaisePropertyChanged("BusinessChecked");
                // changed directly (instead of by RaisePropertyChanged), to immediately enable save button.
                Changed = IsChanged(SelectedModelList);
                if (value)
                {
                    EnterpriseVisible = false;
                    BusinessVisible = true;
                    EmployeeVisible = false;
                }
                if (!Loading && value)
                {
                    SetBusiness(OpusGlobal.Instance().ActiveBusiness.ActorID);
                }
            }
        }

        public bool EmployeeChecked
        {
            get => _empChecked;
            set
            {
                _empChecked = value;
                RaisePropertyChanged("EmployeeChecked");
                // changed directly (instead of by RaisePropertyChanged), to immediately enable save button.
                Changed = IsChanged(SelectedModelList);
                if (value)
                {
                    EnterpriseVisible = false;
                    BusinessVisible = false;
                    EmployeeVisible = true;
                }
                if (!Loading && value)
                {
                    SetEmployee(OpusGlobal.Instance().ActiveEmployee.ActorID);
                }
            }
        }

        public bool UserHasAllPermission
        {
            get => _userHasAllPermission;
            set => _userHasAllPermission = value;
        }

        /// <summary>
        /// Reports whether the edit fields differ from the stored list. It checks the name, which
        /// owner kind is set against the Checked flags, the owner IDs when both sides have one, and
        /// finally the connections. The list must not be null. For example, a stored list with
        /// EnterpriseId 5 and BusinessChecked now true returns true at the business HasValue check.
        /// </summary>
        private bool IsChanged(ModelList selectedList)
        {
            if (selectedList.ListName != SelectedName) return true;
            if (selectedList.EnterpriseId.HasValue != EnterpriseChecked) return true;
            if (selectedList.BusinessId.HasValue != BusinessChecked) return true;
            if (selectedList.EmployeeId.HasValue != EmployeeChecked) return true;
            // The ID is compared only when the combo box has a selection. A null selection
            // therefore counts as unchanged here.
            if (selectedList.EnterpriseId.HasValue && _selectedEnterprise != null && selectedList.EnterpriseId.Value != _selectedEnterprise.ID) return true;
            if (selectedList.BusinessId.HasValue && _selectedBusiness != null && selectedList.BusinessId.Value != _selectedBusiness.ID) return true;
            if (selectedList.EmployeeId.HasValue && _selectedEmployee != null && selectedList.EmployeeId.Value != _selectedEmployee.ID) return true;
            return ListContentsChanged(selectedList);
        }

        /// <summary>
        /// With no snapshot (no list selected), it returns false. A different count is a change at
        /// once. Otherwise both sides are compared element by element, in order, using
        /// ConnectedModel equality.
        /// </summary>
        private bool ListContentsChanged(ModelList selectedList)
        {
            if (_connectedModels == null) return false;

            if (_connectedModels.Length != selectedList.ConnectedModels.Count) return true;

            var connectedModels = new ConnectedModel[selectedList.ConnectedModels.Count];
            selectedList.ConnectedModels.CopyTo(connectedModels, 0);
            return !connectedModels.SequenceEqual(_connectedModels);
        }

        public bool EnterpriseVisible
        {
            get => _entVisible;
            set
            {
                _entVisible = value;
                RaisePropertyChanged("EnterpriseVisible");
            }
        }

        public bool BusinessVisible
        {
            get => _busVisible;
            set
            {
                _busVisible = value;
                RaisePropertyChanged("BusinessVisible");
            }
        }

        public bool EmployeeVisible
        {
            get => _empVisible;
            set
            {
                _empVisible = value;
                RaisePropertyChanged("EmployeeVisible");
            }
        }

        /// <summary>
        /// Loaded on first read from the web service or the control filler and cached afterwards.
        /// UserCanSetupPrescriptionLists trims the cached Employees collection in place.
        /// </summary>
        public ObservableCollection<CboItemOpus> Enterprises
        {
            get => _enterprises ?? (_enterprises = GetEnterprises());
            set
            {
                _enterprises = value;
                RaisePropertyChanged("Enterprises");
            }
        }

        public ObservableCollection<CboItemOpus> Businesses
        {
            get => _businesses ?? (_businesses = GetBusinesses());
            set
            {
                _businesses = value;
                RaisePropertyChanged("Businesses");
            }
        }

        public ObservableCollection<CboItemOpus> Employees
        {
            get => _employees ?? (_employees = GetEmployees());
            set
            {
                _employees = value;
                RaisePropertyChanged("Employees");
            }
        }

        public CboItemOpus SelectedEnterprise
        {
            get => _selectedEnterprise;
            set
            {
                _selectedEnterprise = value;
                RaisePropertyChanged("SelectedEnterprise");
                // changed directly (instead of by RaisePropertyChanged), to immediately enable save button.
                Changed = IsChanged(SelectedModelList);
            }
        }

        public CboItemOpus SelectedBusiness
        {
            get => _selectedBusiness;
            set
            {
                _selectedBusiness = value;
                RaisePropertyChanged("SelectedBusiness");
                // changed directly (instead of by RaisePropertyChanged), to immediately enable save button.
                Changed = IsChanged(SelectedModelList);
            }
        }

        public CboItemOpus SelectedEmployee
        {
            get => _selectedEmployee;
            set
            {
                _selectedEmployee = value;
                RaisePropertyChanged("SelectedEmployee");
                // changed directly (instead of by RaisePropertyChanged), to immediately enable save button.
                Changed = IsChanged(SelectedModelList);
            }
        }

        /// <summary>
        /// Raised by the SelectedModelList setter, so bindings that enable controls when a list is
        /// chosen update with it.
        /// </summary>
        public bool IsAnySelected => SelectedModelList != null;

        /// <summary>
        /// Each read creates a new RelayCommand. The CanExecute lambdas read current state, so
        /// there is no cached command state to keep in sync.
        /// </summary>
        public ICommand ConnectAllTask => new RelayCommand(ConnectAllExecute);

        public ICommand DisconnectAllTask => new RelayCommand(DisconnectAllExecute);

        public ICommand ConnectSelectedTask => new RelayCommand(ConnectSelectedExecute, () => SelectedNotConnected != null);

        public ICommand DisconnectSelectedTask => new RelayCommand(DisconnectSelectedExecute, () => SelectedConnected != null);

        /// <summary>
        /// Reordering needs a connected item selected and at least two connections in the list.
        /// </summary>
        public ICommand RaisePrioTask => new RelayCommand(RaisePrioExecute, () => SelectedConnected != null && SelectedModelList.ConnectedModels.Count > 1);

        public ICommand LowerPrioTask => new RelayCommand(LowerPrioExecute, () => SelectedConnected != null && SelectedModelList.ConnectedModels.Count > 1);

        public ICommand NewTask => new RelayCommand(NewTaskExecute, () => !Changed);

        public ICommand UndoTask => new RelayCommand(UndoTaskExecute, () => Changed);

        public ICommand DeleteTask => new RelayCommand(DeleteTaskExecute, () => AllModelLists.Count > 0 && SelectedModelList != null);

        /// <summary>
        /// Save needs unsaved edits and a name that is not blank and not used by another visible
        /// list (see IsListNameValid).
        /// </summary>
        public ICommand SaveTask => new RelayCommand(SaveTaskExecute, () => Changed && IsListNameValid());

        public ICommand CloseTask => new RelayCommand(CloseTaskExecute);



        #endregion

        #region Methods

        #region Private methods

        /// <summary>
        /// The list reorders itself. Raising SelectedConnected refreshes the bindings that depend
        /// on the moved item, and Changed is recomputed against the snapshot.
        /// </summary>
        private void LowerPrioExecute()
        {
            SelectedModelList.LowerPrio(SelectedConnected);
            RaisePropertyChanged("SelectedConnected");
            Changed = IsChanged(SelectedModelList);
        }

        private void RaisePrioExecute()
        {
            SelectedModelList.RaisePrio(SelectedConnected);
            RaisePropertyChanged("SelectedConnected");
            Changed = IsChanged(SelectedModelList);
        }

        /// <summary>
        /// Moves every unconnected model to the end of the connections, one at a time, in
        /// NotConnectedModels order. Each new priority is one above the current maximum. The loop
        /// ends only if ConnectModel removes the model from NotConnectedModels.
        /// </summary>
        private void ConnectAllExecute()
        {
            while (SelectedModelList.NotConnectedModels.Count > 0)
            {
                SelectedModelList.ConnectModel(SelectedModelList.NotConnectedModels.First(), SelectedModelList.MaxPrio() + 1);
            }
            Changed = IsChanged(SelectedModelList);
        }

        /// <summary>
        /// The same pattern in reverse. It relies on DisconnectModel removing the first entry from
        /// ConnectedModels on each pass.
        /// </summary>
        private void DisconnectAllExecute()
        {
            while (SelectedModelList.ConnectedModels.Count > 0)
            {
                SelectedModelList.DisconnectModel(SelectedModelList.ConnectedModels.First().SelectedModel);
            }
            Changed = IsChanged(SelectedModelList);
        }

        private void ConnectSelectedExecute()
        {
            SelectedModelList.ConnectModel(SelectedNotConnected, SelectedModelList.MaxPrio() + 1);
            Changed = IsChanged(SelectedModelList);
        }

        private void DisconnectSelectedExecute()
        {
            SelectedModelList.DisconnectModel(SelectedConnected.SelectedModel);
            Changed = IsChanged(SelectedModelList);
        }

        /// <summary>
        /// Id -1 marks a list that has not been saved yet. Save uses it to insert a row, and Delete
        /// uses it to discard without calling the controller. The new list starts with every model
        /// unconnected.
        /// </summary>
        private void NewTaskExecute()
        {
            var newList = new ModelList(-1, Resources.BookingModelAndPreblockList_New)
            {
                NotConnectedModelsUnsorted = new ObservableCollection<Model>(AllModels.ToList())
            };
            SelectedModelList = newList;
            // Set explicitly so Save is enabled even though IsChanged would compare the new list
            // against itself.
            Changed = true;
            // A restricted user may only own employee-scoped lists. Employees has already been
            // trimmed to that user, so the combo box gets the active employee.
            if (!UserHasAllPermission)
            {
                EmployeeChecked = true;
            }
        }

        /// <summary>
        /// Rebuilds all lists from the in-memory _data (nothing is fetched again), throwing away
        /// unsaved edits. It reselects the list with the same Id, or the first list if that Id is
        /// gone, as it is for an unsaved list with Id -1. It selects null if there are no lists.
        /// </summary>
        private void UndoTaskExecute()
        {
            var modelId = SelectedModelList.Id;
            GenerateLists();
            var itemToSelect = AllModelLists.Where(m => m.Id == modelId).FirstOrDefault();
            if (itemToSelect == null) itemToSelect = AllModelLists.Select(m => m).FirstOrDefault();
            SelectedModelList = itemToSelect;
            Changed = false;
        }

        private void DeleteTaskExecute()
        {
            if (!ConfirmDelete()) return;

            Delete();
            Changed = false;
        }

        private void SaveTaskExecute()
        {
            if (Save()) Changed = false;
        }

        /// <summary>
        /// With edits and a blank or duplicate name, saving is impossible, so the user may only
        /// discard and close, or stay. With a valid name, Yes saves and closes only if Save
        /// succeeds, and No closes without saving.
        /// </summary>
        private void CloseTaskExecute()
        {
            if (Changed)
            {
                if (!IsListNameValid())
                {
                    if (ConfirmDiscardChanges())
                    {
                        _frm.Close();
                    }
                    return;
                }

                if (ConfirmSave())
                {
                    if (Save()) _frm.Close();
                }
                else
                {
                    _frm.Close();
                }
            }
            else
            {
                _frm.Close();
            }
        }

        /// <summary>
        /// No is the default button, so pressing Enter keeps the dialog open.
        /// </summary>
        private bool ConfirmDiscardChanges()
        {
            return MessageBoxResult.Yes == MessageBox.Show(_frm, Resources.CloseDialog_DiscardChanges, Resources.ResText_Save, MessageBoxButton.YesNo, MessageBoxImage.Warning, MessageBoxResult.No);
        }

        /// <summary>
        /// UpdateAll grants full access. UpdateSubordinate alone grants restricted access:
        /// UserHasAllPermission is cleared and the Employees combo box is reduced to the active
        /// employee. Without either permission it returns false.
        /// </summary>
        private bool UserCanSetupPrescriptionLists()
        {
            var permissionProvider = new PermissionProvider();
            var updateAll = permissionProvider.HasAccess(OpusGlobal.Instance().Permission, Entity.PharmaceuticalList,
                OPUS.Main.Permission.UpdateAll);

            var updateSubordinate = permissionProvider.HasAccess(OpusGlobal.Instance().Permission, Entity.PharmaceuticalList,
                OPUS.Main.Permission.UpdateSubordinate);
            if (updateAll) return true;
            if (!updateSubordinate) return false;

            UserHasAllPermission = false;
            var actorId = OpusGlobal.Instance().ActiveEmployee.ActorID;
            
            // Iterating backwards keeps the indices not yet visited valid after each RemoveAt.
            // Reading Employees here loads the collection on first use.
            for (int i = Employees.Count -1 ; i >= 0 ; i--)
            {
                var id = Employees[i].ID;
                if (id == actorId) continue;
                Employees.RemoveAt(i);
            }
            
            return true;
        }

        private bool ConfirmDelete()
        {
            return MessageBoxResult.Yes == MessageBox.Show(_frm,
                string.Format(Resources.BookingModelAndPreblockListViewModel_ConfirmDelete, SelectedName),
                Resources.Restext_Delete,
                MessageBoxButton.YesNo,
                MessageBoxImage.Warning,
                MessageBoxResult.No);
        }

        private bool ConfirmSave()
        {
            return MessageBoxResult.Yes == MessageBox.Show(_frm,
                Resources.BookingModelAndPreblockListViewModel_ConfirmSave,
                Resources.ResText_Save,
                MessageBoxButton.YesNo,
                MessageBoxImage.Warning,
                MessageBoxResult.No);
        }

        /// <summary>
        /// Maps the list type to the DataSet table names and the key, foreign-key and display
        /// column names used by every later read and write. Price lists key their models by Guid,
        /// and all other types by int.
        /// </summary>
        private void SetColumnNames()
        {
            switch(_e.SelectedListType)
            {
                case ModelListType.Bookingmodel:
                    _pkColumnModelListId = "BookingmodelListID";
                    _fkColumnModelListId = "BookingmodelList_ID";
                    _fkColumnModelId = "Bookingmodel_ID";
                    _pkColumnModelId = "BookingModelID";
                    _colModelName = "BookingModelName";
                    _tableModelList = "BookingmodelList";
                    _tablelnkModelList = "lnkBookingmodelList";
                    _tableModel = "BookingModelObject";
                    break;
                case ModelListType.Preblockmodel:
                    _pkColumnModelListId = "PreblockmodelListID";
                    _fkColumnModelListId = "PreblockmodelList_ID";
                    _fkColumnModelId = "Preblockmodel_ID";
                    _pkColumnModelId = "PreblockModelID";
                    _colModelName = "Name";
                    _tableModelList = "PreblockmodelList";
                    _tablelnkModelList = "lnkPreblockmodelList";
                    _tableModel = "PreblockModel";
                    break;
                case ModelListType.Prescriptionlist:
                    _pkColumnModelListId = "ID";
                    _fkColumnModelListId = "PrescriptionList_ID";
                    _pkColumnModelId = "ID";
                    _fkColumnModelId = "Utskrifter_ID";
                    _colModelName = "IndeksTekst";
                    _tableModelList = "PrescriptionList";
                    _tablelnkModelList = "lnkPrescriptionList";
                    _tableModel = "Utskrifter";
                    break;
                case ModelListType.PriceList:
                    _pkColumnModelListId = "ListOfPriceListsID";
                    _fkColumnModelListId = "ListOfPriceLists_ID";
                    _pkColumnModelId = "PriceListGUID";
                    _fkColumnModelId = "PriceList_GUID";
                    _colModelName = "Name";
                    _tableModelList = "ListOfPriceLists";
                    _tablelnkModelList = "lnkListOfPriceLists";
                    _tableModel = "PriceList";
                    break;
                // An unknown type leaves all names null and only assigns an empty DataSet. GetData
                // does the same.
                default:
                    _data = new DataSet();
                    break;
            }
        }

        /// <summary>
        /// Fetches the full DataSet for the list type from the controller. Save calls it again
        /// after writing the list row so the database-generated list key can be read back.
        /// </summary>
        private void GetData()
        {
            var cont = new BookingModelAndPreblockListController();
            switch(_e.SelectedListType)
            {
                case ModelListType.Bookingmodel:
                    _data = cont.GetBookingModelData();
                    break;
                case ModelListType.Preblockmodel:
                    _data = cont.GetPreblockModelData();
                    break;
                case ModelListType.Prescriptionlist:
                    _data = cont.GetPrescriptionListModelData();
                    break;
                case ModelListType.PriceList:
                    _data = cont.GetPriceListModelData();
                    break;
                default:
                    _data = new DataSet();
                    break;
            }
        }

        /// <summary>
        /// AllModels must be built first, because CreateModelList copies it into each list's
        /// unconnected models. Price-list rows are read with Guid keys, and the others with int
        /// keys.
        /// </summary>
        private void GenerateLists()
        {
            AllModels = new ObservableCollection<Model>();
            var isPriceListModel = _e.SelectedListType == ModelListType.PriceList;  // might need to be generalized to also include other lists in the future..
            foreach(DataRow row in _data.Tables[_tableModel].Rows)
            {
                if (isPriceListModel)
                    AllModels.Add(new Model((Guid)row[_pkColumnModelId], row[_colModelName].ToString()));
                else
                    AllModels.Add(new Model((int)row[_pkColumnModelId], row[_colModelName].ToString()));
            }

            AllModelLists = new ObservableCollection<ModelList>();
            foreach(DataRow row in _data.Tables[_tableModelList].Rows)
            {
                CreateModelList(row);
            }

            // Applied after every rebuild, so restricted users never see other users' lists,
            // including after save, delete and undo.
            FilterLists();
        }

        /// <summary>
        /// Keeps only lists whose EmployeeId equals the active employee. Lists owned by an
        /// enterprise or business, or by no one, have a null EmployeeId and are removed.
        /// </summary>
        private void FilterLists()
        {
            if (UserHasAllPermission) return;

            var actorID = OpusGlobal.Instance().ActiveEmployee.ActorID;
            for (int i = AllModelLists.Count - 1; i >= 0; i--)
            {
                var id = AllModelLists[i].EmployeeId;
                if (id == actorID) continue;
                AllModelLists.RemoveAt(i);
            }
        }

        /// <summary>
        /// Builds one ModelList from a list row. Owner columns holding DBNull become null IDs.
        /// Every model starts unconnected, and each link row for this list connects one model with
        /// its stored priority.
        /// </summary>
        private void CreateModelList(DataRow modellistrow) 
        {
            var listId = (int)modellistrow[_pkColumnModelListId];
            var listName = modellistrow["ListName"].ToString();
            int? entId = null;
            int? busId = null;
            int? empId = null;
            if (modellistrow["Enterprise_ID"] != DBNull.Value) 
                entId = (int)modellistrow["Enterprise_ID"];
            if (modellistrow["Business_ID"] != DBNull.Value) 
                busId = (int)modellistrow["Business_ID"];
            if (modellistrow["Employee_ID"] != DBNull.Value) 
                empId = (int)modellistrow["Employee_ID"];

            var modelList = new ModelList(listId, listName, entId, busId, empId)
            {
                NotConnectedModelsUnsorted = new ObservableCollection<Model>(AllModels.ToList())
            };

            var isPriceListModel = _e.SelectedListType == ModelListType.PriceList; // might need to be generalized to also include other lists in the future..
            foreach (DataRow row in _data.Tables[_tablelnkModelList].Rows)
            {
                // The whole link table is scanned once per list row, so the cost grows with lists
                // times links.
                if (listId == (int)row[_fkColumnModelListId])
                {
                    // Priority is read as text and parsed as a double with the current culture.
                    // Price lists pass -1 as the int key with the Guid, and the others pass the
                    // int key with Guid.Empty.
                    if (isPriceListModel)
                        modelList.ConnectModel(double.Parse(row["Priority"].ToString()), -1, (Guid) row[_fkColumnModelId]);
                    else
                        modelList.ConnectModel(double.Parse(row["Priority"].ToString()), (int) row[_fkColumnModelId], Guid.Empty);
                }
            }
            AllModelLists.Add(modelList);
        }

        /// <summary>
        /// Returns every enterprise from the first result table. If the call or a row fails, the
        /// error text is shown and whatever was added so far is returned.
        /// </summary>
        private ObservableCollection<CboItemOpus> GetEnterprises()
        {
            var tmp = new ObservableCollection<CboItemOpus>();
            DataSet result = null;
            try
            {
                result = OpusGlobal.Instance().MainWebService.GetAllEnterprises();
                var dr = from r in result.Tables[0].AsEnumerable() select r;
                foreach (var r in dr) tmp.Add(new CboItemOpus((int)r["ActorID"], r["CompanyName"].ToString()));
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }

            return tmp;
        }

        private ObservableCollection<CboItemOpus> GetBusinesses()
        {
            var tmp = new ObservableCollection<CboItemOpus>();
            DataSet result = null;
            try
            {
                result = OpusGlobal.Instance().MainWebService.GetBusinessList();
                // Only businesses with both ActiveLicense and Active set are offered, sorted by
                // CompanyName. A DBNull in either flag column throws inside the try and ends up in
                // the message box.
                var dr = from r in result.Tables[0].AsEnumerable() where r.Field<bool>("ActiveLicense") && r.Field<bool>("Active") orderby r.Field<string>("CompanyName") select r;
                foreach (var r in dr) tmp.Add(new CboItemOpus((int) r["ActorID"], r["CompanyName"].ToString()));
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }

            return tmp;
        }

        /// <summary>
        /// Reads active, licensed employees from the shared control filler table. An employee who
        /// appears in several business rows is added once, with the DisplayedName of its first row.
        /// </summary>
        private ObservableCollection<CboItemOpus> GetEmployees()
        {
            var idList = new List<int>();
            var filler = OpusGlobal.Instance().DSControlFiller;
            var tmp = new ObservableCollection<CboItemOpus>();

            try
            {
                var dr = from r in filler.BusinessEmployee.AsEnumerable()
                         where r.Field<bool>("ActiveLicense") && r.Field<bool>("Active")
                         select r;
                
                foreach (var r in dr)
                {
                    var empId = (int) r["Employee_ID"];
                    if (!idList.Contains(empId)) 
                    {
                        idList.Add(empId);
                        tmp.Add(new CboItemOpus(empId, r["DisplayedName"].ToString()));
                    }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
            return tmp;
        }

        /// <summary>
        /// Selects the item with the given ID, or null if there is none. The setter then recomputes
        /// Changed. SetBusiness and SetEmployee follow the same pattern.
        /// </summary>
        private void SetEnterprise(int id)
        {
            SelectedEnterprise = Enterprises.Where(e => e.ID == id).FirstOrDefault();
        }

        private void SetBusiness(int id)
        {
            SelectedBusiness = Businesses.Where(e => e.ID == id).FirstOrDefault();
        }

        private void SetEmployee(int id)
        {
            SelectedEmployee = Employees.Where(e => e.ID == id).FirstOrDefault();
        }

        /// <summary>
        /// Returns true once the list and link data have been handed to the controller and
        /// everything has been reloaded. It returns false only for an empty name or, for a new
        /// list, a name already in the list table.
        /// </summary>
        private bool Save()
        {
            // Only the exact empty string is caught here. SaveTask's CanExecute already blocks
            // blank names through IsListNameValid.
            if (SelectedName == "")
            {
                MessageBox.Show(Resources.BookingModelAndPreblockList_ChangeName);
                return false;
            }
            // A new list takes two round trips. First the list row is saved and the DataSet
            // reloaded, so the row's generated key can be found by name. Then the link rows are
            // written with that key.
            if (SelectedModelList.Id == -1) // Nytt scenario - lager ny rad som må fylles med riktig info på samme måte som alle andre
            {
                // This check matches names exactly, case included, against every row in the list
                // table, including lists hidden by FilterLists.
                if (_data.Tables[_tableModelList].AsEnumerable().Where(row => row["ListName"].ToString() == SelectedName).FirstOrDefault() != null) // sjekker først at navnet ikke allerede eksisterer
                {
                    MessageBox.Show(Resources.BookingModelAndPreblockList_ChangeName);
                    return false;
                }

                var busMod = _data.Tables[_tableModelList].NewRow();
                busMod["ListName"] = SelectedName;
                SetOwnerField(busMod);
                _data.Tables[_tableModelList].Rows.Add(busMod);

                SaveModelData();
                GetData(); // Henter dataen som nå er lagret, vi trenger riktig _pkColumnModelListId for å lagre lnk table

                // The new row is found again by its name. That works only because the name check
                // above kept names unique in this table.
                var row = _data.Tables[_tableModelList].AsEnumerable().Where(r => r["ListName"].ToString() == SelectedName).FirstOrDefault();
                if (row != null)
                {
                    SelectedModelList.Id = (int)row[_pkColumnModelListId];
                    UpdatelnkTable();
                    SaveLnkModelData();
                }
            } else
            {
                // Existing lists are found by key. Owner and name are written in place, and the
                // list and link tables are saved one after the other.
                var row = _data.Tables[_tableModelList].AsEnumerable().Where(r => (int)r[_pkColumnModelListId] == SelectedModelList.Id).FirstOrDefault(); // Henter riktig rad
                if (row != null)
                {
                    SetOwnerField(row);
                    row["ListName"] = SelectedName;
                    SaveModelData(); // lagrer

                    UpdatelnkTable(); // Henter relasjonstabellen, legger inn eventuelle nye relasjoner, sletter relasjoner og endrer på prioritet
                    SaveLnkModelData(); // lagrer
                }
            }
            // Reloading and rebuilding replaces every ModelList object, so SelectedModelList still
            // refers to an object from before the save.
            GetData(); /* Henter dataen vi akkurat lagret, må gjøres for å få nødvendig informasjon i seppunan*/
            GenerateLists();
            RaisePropertyChanged("AllModelLists");

            OpusGlobal.Instance().DoRefreshSchedulerForms(this);
            return true;
        }

        /// <summary>
        /// All three owner columns are cleared first so that at most one is set, in the same
        /// precedence as the selection logic. If the chosen scope's combo box has no selection, all
        /// three stay DBNull, the same as a list for all. The "EnterPrise_ID" spelling still
        /// resolves, because DataTable column lookup falls back to a case-insensitive match.
        /// </summary>
        private void SetOwnerField(DataRow modelListRow)
        {
            modelListRow["EnterPrise_ID"] = DBNull.Value;
            modelListRow["Business_ID"] = DBNull.Value;
            modelListRow["Employee_ID"] = DBNull.Value;

            if (EnterpriseChecked)
            {
                if (SelectedEnterprise != null)
                {
                    modelListRow["EnterPrise_ID"] = SelectedEnterprise.ID;
                }
                return;
            }
            if (BusinessChecked)
            {
                if (SelectedBusiness != null)
                {
                    modelListRow["Business_ID"] = SelectedBusiness.ID;
                }
                return;
            }
            if (EmployeeChecked && SelectedEmployee != null)
            {
                modelListRow["Employee_ID"] = SelectedEmployee.ID;
            }
        }

        /// <summary>
        /// Reconciles the link rows of the selected list with its ConnectedModels. A stored link
        /// with no matching model is deleted, a matching one gets the current priority, and models
        /// with no stored row get new rows. For example, stored links A(1) and B(2) against
        /// connections B(1) and C(2) delete A, set B to 1 and add C with 2.
        /// </summary>
        private void UpdatelnkTable()
        {
            try {
                var rows = _data.Tables[_tablelnkModelList].AsEnumerable().Where(row => (int)row[_fkColumnModelListId] == SelectedModelList.Id); 
                var isPriceListModel = _e.SelectedListType == ModelListType.PriceList; // might need to be generalized to also include other lists in the future..
                foreach (DataRow row in rows)
                {
                    ConnectedModel cm;
                    if (isPriceListModel)
                        cm = SelectedModelList.ConnectedModels.Where(m => m.SelectedModel.GuidId == ((Guid)row[_fkColumnModelId])).FirstOrDefault(); // finner modellen fra keys
                    else
                        cm = SelectedModelList.ConnectedModels.Where(m => m.SelectedModel.IntegerId == ((int)row[_fkColumnModelId])).FirstOrDefault(); // finner modellen fra keys
                    if (cm == null) row.Delete(); // slett den lnk raden som mangler i ConnectedModels lista
                    else
                    {
                        row["Priority"] = cm.Prio; // oppdaterer evt prioritet
                        // Removing the matched model from the in-memory list is what stops the
                        // loop below from adding a second row for it. The list is rebuilt from
                        // _data after the save anyway.
                        SelectedModelList.DisconnectModel(cm.SelectedModel); // fjerner den fra lista med modeller som må legges inn
                    }
                }

                foreach (var cm in SelectedModelList.ConnectedModels) // for alle andre med tilkobling legges de til 
                {
                    var lnkrow = _data.Tables[_tablelnkModelList].NewRow(); // lager ny lnk rad
                    lnkrow[_fkColumnModelListId] = SelectedModelList.Id; 
                    lnkrow[_fkColumnModelId] = cm.SelectedModel.GetId();
                    lnkrow["Priority"] = cm.Prio;
                    _data.Tables[_tablelnkModelList].Rows.Add(lnkrow); // legger til raden i lnk tabellen
                }
            } catch (Exception ex)
            {
                // The error is shown but not rethrown, so Save still sends whatever link rows were
                // prepared to the controller.
                UserMessage.ShowError(ex.ToString());
            }
        }

        /// <summary>
        /// A list that was never saved is simply dropped by rebuilding from _data. A saved list is
        /// deleted by key through the controller for its type, and then the data is reloaded and
        /// rebuilt.
        /// </summary>
        private void Delete()
        {
            if (SelectedModelList.Id == -1)
            {
                UndoTaskExecute();
            }
            else
            {
                var cont = new BookingModelAndPreblockListController();

                switch (_e.SelectedListType)
                {
                    case ModelListType.Bookingmodel:
                        cont.DeleteBookingModelData(SelectedModelList.Id);
                        break;
                    case ModelListType.Preblockmodel:
                        cont.DeletePreblockModelData(SelectedModelList.Id);
                        break;
                    case ModelListType.Prescriptionlist:
                        cont.DeletePrescriptionListData(SelectedModelList.Id);
                        break;
                    case ModelListType.PriceList:
                        cont.DeleteListOfPriceListsData(SelectedModelList.Id);
                        break;
                }

                GetData();
                GenerateLists();
                RaisePropertyChanged("AllModelLists");
            }
        }

        /// <summary>
        /// Sends the whole DataSet to the controller for the list type. An unknown type does
        /// nothing. SaveLnkModelData below does the same for the link table.
        /// </summary>
        private void SaveModelData()
        {
            var cont = new BookingModelAndPreblockListController();
            switch (_e.SelectedListType)
            {
                case ModelListType.Bookingmodel:
                    cont.SaveBookingModelData(_data);
                    break;
                case ModelListType.Preblockmodel:
                    cont.SavePreblockModelData(_data);
                    break;
                case ModelListType.Prescriptionlist:
                    cont.SavePrescriptionListData(_data);
                    break;
                case ModelListType.PriceList:
                    cont.SaveListOfPriceListsData(_data);
                    break;
            }
        }

        private void SaveLnkModelData()
        {
            var cont = new BookingModelAndPreblockListController();
            switch (_e.SelectedListType)
            {
                case ModelListType.Bookingmodel:
                    cont.SaveLnkBookingModelData(_data);
                    break;
                case ModelListType.Preblockmodel:
                    cont.SaveLnkPreblockModelData(_data);
                    break;
                case ModelListType.Prescriptionlist:
                    cont.SaveLnkPrescriptionListData(_data);
                    break;
                case ModelListType.PriceList:
                    cont.SaveLnkListOfPriceListsData(_data);
                    break;
            }
        }

        /// <summary>
        /// A name is valid when it is not blank, a list is selected, and no other visible list,
        /// meaning one with a different Id, has the same name ignoring case. For example, "Morning"
        /// while editing list 5 is rejected if list 3 is named "morning", but accepted while
        /// editing list 3 itself.
        /// </summary>
        private bool IsListNameValid()
        {
            if (string.IsNullOrWhiteSpace(SelectedName)) return false;
            if (SelectedModelList == null) return false;
            return (!AllModelLists.Any(n => n.ListName.ToLower() == SelectedName.ToLower() && n.Id != SelectedModelList.Id));
        }

        /// <summary>
        /// Window title for the list type. Unknown types show "Unknown".
        /// </summary>
        public string Title
        {
            get
            {
                switch (_e.SelectedListType)
                {
                    case ModelListType.Bookingmodel:
                        return Resources.BookingModelAndPreblockList_Title_Bookingmodel;
                    case ModelListType.Preblockmodel:
                        return Resources.BookingModelAndPreblockList_Title_Preblock;
                    case ModelListType.Prescriptionlist:
                        return Resources.BookingModelAndPreblockList_Title_PrescriptionLists;
                    case ModelListType.PriceList:
                        return Resources.BookingModelAndPreblockList_Title_ListOfPriceLists;
                    default:
                        return "Unknown";
                }
            }
        }

        /// <summary>
        /// Caption for the list of lists. The prescription case uses the title resource instead of
        /// a ModelLists resource.
        /// </summary>
        public string ModelLists
        {
            get
            {
                switch (_e.SelectedListType)
                {
                    case ModelListType.Bookingmodel:
                        return Resources.BookingModelAndPreblockList_ModelLists_Bookingmodel;
                    case ModelListType.Preblockmodel:
                        return Resources.BookingModelAndPreblockList_ModelLists_Preblock;
                    case ModelListType.Prescriptionlist:
                        return Resources.BookingModelAndPreblockList_Title_PrescriptionLists; // excception case is here
                    case ModelListType.PriceList:
                        return Resources.BookingModelAndPreblockList_ModelLists_ListOfPriceLists;
                    default:
                        return "Unknown";
                }
            }
        }

        /// <summary>
        /// Caption for a single list. The prescription case again uses a title resource.
        /// </summary>
        public string ModelList
        {
            get
            {
                switch (_e.SelectedListType)
                {
                    case ModelListType.Bookingmodel:
                        return Resources.BookingModelAndPreblockList_ModelList_Bookingmodel;
                    case ModelListType.Preblockmodel:
                        return Resources.BookingModelAndPreblockList_ModelList_Preblock;
                    case ModelListType.Prescriptionlist:
                        return Resources.BookingModelAndPreblockList_Title_PrescriptionList; // excception case is here
                    case ModelListType.PriceList:
                        return Resources.BookingModelAndPreblockList_ModelList_ListOfPriceLists;
                    default:
                        return "Unknown";
                }
            }
        }

        #endregion

        #endregion
    }
}
