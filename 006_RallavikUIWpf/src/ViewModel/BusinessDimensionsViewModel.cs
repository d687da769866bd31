/*
 * Builds the ten-row dimension editor for one business and saves it back. The constructor loads
 * the business's dimension DataSet through EconomicFetcher, puts that DataSet and the business ID
 * on DimensionRow's static fields, and wraps each slot from 1 to 10 in a DimensionRow. Saving
 * validates every row, has each row copy its state into the shared DataSet, sends the DataSet to
 * the main web service and then accepts its changes. DimensionRow.FillConnectionTypes must run
 * before the rows are bound, so InitDimensions calls it first.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Input;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.DataAccess.Main;
using OPUS.Global;
using OPUS.UI.General;
using Rallavik.UI.Wpf.MVVM;

namespace Rallavik.UI.Wpf.ViewModel {
    public class BusinessDimensionsViewModel {

        private OpenBusinessDimensionsEventArgs _eventArgs;

        public View.BusinessDimensionsView View { get; set; }

        public ObservableCollection<DimensionRow> AllDimensions { get; set; }

        public BusinessDimensionsViewModel(OpenBusinessDimensionsEventArgs eventArgs) {
            _eventArgs = eventArgs;
            InitDimensions();
        }

        private void InitDimensions() {
            DimensionRow.FillConnectionTypes();
            this.AllDimensions = new ObservableCollection<DimensionRow>();
            var ds = new EconomicFetcher().GetDimensionsForBusiness(_eventArgs.BusinessID, false);

            // Rows read these statics in PrepareSave and MoreTask, so they must be set before any
            // save or button press. Because they are static, loading another editor overwrites
            // them for every row.
            DimensionRow.DS = ds;
            DimensionRow.BusinessID = _eventArgs.BusinessID;

            // With no stored dimensions, dimension 1 starts active as Account and dimensions 2–10
            // start inactive.
            if (ds.Tables[0].Rows.Count == 0) {
                AllDimensions.Add(new DimensionRow(1, DimensionConnectionType.Account));
                for (int i = 2; i <= 10; i++) {
                    AllDimensions.Add(new DimensionRow(i));
                }
            }
            else {
                int rowIndex = 0;
                int rowMax = ds.Tables[0].Rows.Count;
                // Merges the stored rows into slots 1–10 and assumes they are ordered by ascending
                // DimensionNo. Example: stored numbers 1 and 3 fill slots 1 and 3 from data, and
                // slots 2 and 4–10 start empty. A stored number that is out of order, duplicated
                // or above 10 never matches and is left out.
                for (int i = 1; i <= 10; i++) {
                    if (rowIndex < rowMax && i == (int)ds.Tables[0].Rows[rowIndex]["DimensionNo"]) {
                        AllDimensions.Add(new DimensionRow(i, ds.Tables[0].Rows[rowIndex]));
                        rowIndex++;
                    }
                    else {
                        AllDimensions.Add(new DimensionRow(i));
                    }
                }
            }
        }

        public ICommand SaveButton {
            get {
                return new RelayCommand(SaveTask);
            }
        }

        private void SaveTask() {
            try {
                // The finally block re-enables the button, including when validation fails and the
                // method returns early.
                View.btnSave.IsEnabled = false;
                if (!IsRowsValidated()) {
                    return;
                }

                foreach (var item in AllDimensions) {
                    item.PrepareSave();
                }

                OpusGlobal.Instance().MainWebService.UpdateDimensionsForBusiness(DimensionRow.DS);
                // Clears the pending row states after the call, so rows that PrepareSave added now
                // count as existing rows.
                DimensionRow.DS.AcceptChanges();
            }
            catch (Exception) {
            }
            finally {
                View.btnSave.IsEnabled = true;
            }
        }

        private bool IsRowsValidated() {
            // Collects the connection types of active rows. If two active rows use the same type,
            // an error naming that type stops the save. Type 0 may repeat because it is skipped.
            List<int> connecteds = new List<int>();
            foreach (var item in AllDimensions) {
                int connectedType = item.ConnectedType;
                if (item.Active && connectedType > 0) {
                    if (connecteds.Contains(connectedType)) {
                        UserMessage.ShowError(string.Format(Properties.Resources.ViewBusinessDimensions_DuplicateConnectionType, item.GetConnectionTypeName()));
                        return false;
                    }
                    else {
                        connecteds.Add(connectedType);
                    }
                }
            }
            // Each row then checks its own fields. The first row that fails shows its message and
            // stops the save.
            foreach (var item in AllDimensions) {
                if (!item.IsValidated()) {
                    return false;
                }
            }
            return true;
        }

        public ICommand CloseButton {
            get {
                return new RelayCommand(CloseTask);
            }
        }

        private void CloseTask() {
            View.Close();
        }
    }
}
