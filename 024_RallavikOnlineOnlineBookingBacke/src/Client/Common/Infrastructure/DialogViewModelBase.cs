using System.Collections.Generic;
using System.Windows.Input;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure
{
    /// <summary>
    /// Checks a dialog's input; the messages say what is wrong when it returns false.
    /// </summary>
    public delegate bool EvaluateInputDataHandler(out List<string> listMsgs);

    /// <summary>
    /// Open/close state of a modal dialog (written from ChangeAccountInfoViewModel's calls): OK checks the input
    /// through EvaluateInputData and, when it passes, closes with a true result.
    /// </summary>
    public class DialogViewModelBase : ObservableObject
    {
        private bool? _windowCloseResult;

        public EvaluateInputDataHandler EvaluateInputData { get; set; }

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
    }
}
