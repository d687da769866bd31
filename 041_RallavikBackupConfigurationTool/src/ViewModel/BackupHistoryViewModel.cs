/*
 * Presents one backup item's performed-backup rows and title to a history dialog. The refresh
 * command asks the item to reload itself. The close command runs the cancel command of a
 * DialogViewModelBase, whose input check always allows closing.
 */
using System;
using System.Collections.Generic;
using System.Windows.Input;
using Rallavik.Backup.ConfigurationTool.MVVM;

namespace Rallavik.Backup.ConfigurationTool.ViewModel
{
    public class BackupHistoryViewModel : ObservableObject
    {
        private DialogViewModelBase _openCloseView;

        /// <summary>
        /// Throws on a null item, because every property and command reads from it.
        /// </summary>
        public BackupHistoryViewModel(BackupItem item)
        {
            if (item == null)
            {
                throw new ArgumentNullException("item");
            }
            _item = item;

            InitDialogInputData();
        }

        public IEnumerable<BackupHistoryRow> PerformedBackups
        {
            get { return _item.PerformedBackups; }
        }

        public string Title
        {
            // For example, an item whose configuration shows "Sales" produces "Backup history for
            // database Sales".
            get { return string.Format("Backup history for database {0}", _item.Configuration.DisplayedName); }
        }

        private bool CanRefresh
        {
            get { return true; }
        }

        private readonly BackupItem _item;


        /// <summary>
        /// Each read of this property builds a new RelayCommand, and CanRefresh always reports that
        /// refreshing is possible.
        /// </summary>
        public ICommand RefreshCommand
        {
            get
            {
                return new RelayCommand(RefreshCommandExecute, () => CanRefresh);
            }
        }

        public ICommand CloseCommand
        {
            get
            {
                return new RelayCommand(CloseCommandExecute, () => true);
            }
        }

        /// <summary>
        /// Closing is routed through the dialog view model's cancel command, not handled directly
        /// here.
        /// </summary>
        private void CloseCommandExecute()
        {
            OpenCloseView.CancelCommand.Execute(null);
        }

        private void RefreshCommandExecute()
        {
            _item.Refresh();
        }

        #region Dialog viewmodel initialization

        public DialogViewModelBase OpenCloseView
        {
            get
            {
                return _openCloseView;
            }
            // PropertyChanged is raised only when a different dialog view model is assigned.
            private set
            {
                if (_openCloseView == value)
                {
                    return;
                }

                _openCloseView = value;
                RaisePropertyChanged(() => this.OpenCloseView);
            }
        }

        /// <summary>
        /// Runs from the constructor and replaces the dialog view model, hooking OKToClose in as
        /// its input check.
        /// </summary>
        public void InitDialogInputData()
        {
            OpenCloseView = new DialogViewModelBase();

            if (_openCloseView != null)
            {
                _openCloseView.EvaluateInputData = new DialogViewModelBase.EvaluateInput(OKToClose);
            }
        }

        /// <summary>
        /// Always allows closing and reports no messages.
        /// </summary>
        private bool OKToClose(out List<string> outmsg)
        {
            outmsg = null;
            return true;
        }

        #endregion

    }
}
