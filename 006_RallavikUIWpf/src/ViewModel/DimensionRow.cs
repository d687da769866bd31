/*
 * Holds one row of the business dimension editor: whether dimension N is active, which connection
 * type it maps to, and its name in the accounting system. All rows share static state set by their
 * owner: the DataSet to save into, the business ID, and the two connection-type lists that
 * FillConnectionTypes fills once. Dimension 1 is special: its active box is locked and its type
 * list holds only Account. Before a save, PrepareSave copies each row's fields into its DataRow,
 * and adds a row to the shared table only for an active dimension that had none.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows;
using System.Windows.Input;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;
using Rallavik.UI.Wpf.MVVM;
using Rallavik.UI.Wpf.Properties;

namespace Rallavik.UI.Wpf.ViewModel {

    /// <summary>
    /// Item for the connection-type list. Value is compared with the row's ConnectedType integer,
    /// and Name is the text returned for it.
    /// </summary>
    public class ConnectionType {
        public string Name { get; set; }
        public int Value { get; set; }

        public ConnectionType(int value, string name) {
            this.Value = value;
            this.Name = name;
        }
    }

    public class DimensionRow: ObservableObject {
        private bool _active;
        private int _number;
        private DimensionConnectionType _connectionType;
        /// <summary>
        /// The stored row this dimension was loaded from or added as. It stays null until
        /// PrepareSave adds one for a new active dimension.
        /// </summary>
        private DataRow _dataRow;
        /// <summary>
        /// Static, so every row shares it and any editor that loads overwrites it. It must be set
        /// before PrepareSave or MoreTask runs.
        /// </summary>
        public static DataSet DS;
        public static int BusinessID;
        public static List<ConnectionType> ConnectionType1 { get; set; }
        public static List<ConnectionType> ConnectionType2to5 { get; set; }
        public string Dimension { get; set; }
        public string NameInAccountingSystem { get; set; }

        public bool Active {
            get {
                return _active;
            }
            set {
                _active = value;
                // Deactivating clears the type and the accounting name, so an inactive row is
                // saved with type None and an empty name.
                if (!_active) {
                    _connectionType = DimensionConnectionType.None;
                    NameInAccountingSystem = "";
                    RaisePropertyChanged("ConnectedType");
                    RaisePropertyChanged("NameInAccountingSystem");
                }
                RaisePropertyChanged("Active");
                RaisePropertyChanged("IsComboActive");
                RaisePropertyChanged("IsButtonShown");
            }
        }

        public bool IsComboActive {
            get {
                // Dimension 1's type cannot be changed. Other rows can change it only while
                // active.
                return _number != 1 && _active;
            }
        }

        public bool IsCheckBoxActive {
            get {
                // Only dimensions 2 and up can be switched on or off.
                return _number > 1;
            }
        }

        public bool IsButtonShown {
            get {
                // Shown for integer types 1 to 3. MoreTask acts only for Account, Payroll and
                // CostCenter.
                return (ConnectedType >= 1 && ConnectedType <= 3);
            }
        }

        public List<ConnectionType> ConnectionTypes {
            get {
                if (_number == 1) {
                    return ConnectionType1;
                }
                else {
                    return ConnectionType2to5;
                }
            }
        }

        public int ConnectedType {
            get {
                return (int)_connectionType;
            }
            set {
                _connectionType = (DimensionConnectionType)value;
                RaisePropertyChanged("IsButtonShown");
            }
        }

        public DimensionRow(int no) {
            _number = no;
            _connectionType = DimensionConnectionType.None;
            _active = false;
            Dimension = "Dimension " + no.ToString();
            NameInAccountingSystem = "";
        }

        public DimensionRow(int no, DimensionConnectionType connectionType) {
            _number = no;
            _connectionType = connectionType;
            _active = true;
            Dimension = "Dimension " + no.ToString();
            NameInAccountingSystem = "";
        }

        public DimensionRow(int no, DataRow dataRow) {
            _dataRow = dataRow;
            _number = no;
            // An inactive stored row loads with type None and an empty name, whatever the row
            // holds, as the Active setter does.
            _connectionType = (DimensionConnectionType)dataRow["ConnectionType"];
            _active = (bool)dataRow["Active"];
            Dimension = "Dimension " + no.ToString();
            NameInAccountingSystem = (string)dataRow["AccountingSystemName"];
            if (!_active) {
                _connectionType = DimensionConnectionType.None;
                NameInAccountingSystem = "";
            }
        }

        internal static void FillConnectionTypes() {
			// Fills the lists only on the first call, using ConnectionType1 being null as the only
			// check. The resource strings are read at that time.
			if (ConnectionType1 == null) {
				ConnectionType1 = new List<ConnectionType>() {
					new ConnectionType(1, Properties.Resources.ConnectionType_Account)
				};

				ConnectionType2to5 = new List<ConnectionType>() {
					new ConnectionType(2, Properties.Resources.ConnectionType_CostCenter),
					new ConnectionType(3, Properties.Resources.ConnectionType_Project),
					new ConnectionType(4, Properties.Resources.ConnectionType_Employee),
					new ConnectionType(5, Properties.Resources.ConnectionType_Title)
				};
			}
        }

        #region Button command

        public ICommand btnMore_Click {
            get { return new RelayCommand(MoreTask); }
        }

        private void MoreTask() {
            // Opens account settings for Account and Payroll and the business actor view for
            // CostCenter. Other types do nothing. Both messages carry the static BusinessID.
            if (_connectionType == DimensionConnectionType.Account || _connectionType == DimensionConnectionType.Payroll) {
                MessageBroker.Instance().PostMessage(this, new OpenAccountSettingsEventArgs(BusinessID));
            }
            else if (_connectionType == DimensionConnectionType.CostCenter) {
                MessageBroker.Instance().PostMessage(this, new OpenBusinessActorEventArgs(BusinessID));
            }
        }
        #endregion

        internal void PrepareSave() {
            // An inactive row that was never stored gets no DataRow. A stored row is updated even
            // when deactivated, so it stays in the table with Active false. Fields are set before
            // the Add, so the row enters the table complete.
            if (_active && _dataRow == null) {
                _dataRow = DS.Tables[0].NewRow();
                SetDataRowData();
                DS.Tables[0].Rows.Add(_dataRow);
            }
            else if (_dataRow != null){
                SetDataRowData();
            }
        }

        private void SetDataRowData() {
            _dataRow["BusinessID"] = BusinessID;
            _dataRow["Active"] = _active;
            _dataRow["DimensionNo"] = _number;
            _dataRow["AccountingSystemName"] = this.NameInAccountingSystem;
            _dataRow["ConnectionType"] = (int)_connectionType;
        }

        internal bool IsValidated() {
            // An active row needs a non-blank accounting name, and the error message includes the
            // dimension number.
            if (_active && string.IsNullOrWhiteSpace(this.NameInAccountingSystem)) {
                UserMessage.ShowError(String.Format(Properties.Resources.ViewBusinessDimensions_MissingAccountingSystemName, _number));
                return false;
            }
            return true;
        }

        internal string GetConnectionTypeName() {
            // Searches only the list for types 2–5, so Account or None returns the fixed fallback
            // text.
            var item = ConnectionType2to5.Find(s => s.Value == (int)_connectionType);
            if (item != null) {
                return item.Name;
            }
            return "Not found!";
        }
    }
}
