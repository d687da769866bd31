using System.Collections.Generic;
using System.Windows.Input;

namespace Rallavik.Backup.ConfigurationTool.MVVM
{
    /// <summary>
    /// Open/close state of a dialog: OK closes it with true once EvaluateInputData (when set)
    /// accepts the input, Cancel closes it with false. Views bind DialogCloser.DialogResult to
    /// DialogCloseResult.
    /// </summary>
    public class DialogViewModelBase : ObservableObject
    {
        public delegate bool EvaluateInput(out List<string> messages);

        private bool? _dialogCloseResult;

        public EvaluateInput EvaluateInputData { get; set; }

        public bool? DialogCloseResult
        {
            get { return _dialogCloseResult; }
            private set
            {
                _dialogCloseResult = value;
                RaisePropertyChanged("DialogCloseResult");
            }
        }

        public ICommand OKCommand
        {
            get { return new RelayCommand(OKExecute); }
        }

        public ICommand CancelCommand
        {
            get { return new RelayCommand(() => DialogCloseResult = false); }
        }

        private void OKExecute()
        {
            List<string> messages;
            if (EvaluateInputData == null || EvaluateInputData(out messages))
            {
                DialogCloseResult = true;
            }
        }
    }
}
