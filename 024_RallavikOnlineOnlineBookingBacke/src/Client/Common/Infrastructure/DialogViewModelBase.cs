using System.Collections.Generic;
using System.Windows.Input;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure
{
    /// <summary>
    /// Open/close state of a modal dialog (of ChangeAccountInfoViewModel and ClinicianConsentViewModel): OK checks the input through EvaluateInputData and, when it passes, closes with a true result; Cancel
    /// closes with a false one.
    /// </summary>
    public class DialogViewModelBase : ObservableObject
    {
        private bool? _windowCloseResult;

        /// <summary>
        /// Checks a dialog's input; the messages say what is wrong when it returns false.
        /// </summary>
        public delegate bool EvaluateInput(out List<string> listMsgs);

        public EvaluateInput EvaluateInputData { get; set; }

        public List<string> InputDataMessages { get; private set; } = new List<string>();

        public bool? WindowCloseResult
        {
            get { return _windowCloseResult; }
            set { SetProperty(ref _windowCloseResult, value); }
        }

        public ICommand OKCommand => new RelayCommand(OKExecute);

        private void OKExecute()
        {
            List<string> messages = new List<string>();
            if (EvaluateInputData == null || EvaluateInputData(out messages))
            {
                WindowCloseResult = true;
            }
            InputDataMessages = messages ?? new List<string>();
        }

        public ICommand CancelCommand => new RelayCommand(() => WindowCloseResult = false);
    }
}
