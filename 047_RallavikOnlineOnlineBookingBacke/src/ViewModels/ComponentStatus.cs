/*
 * Holds one component's sync state and message for binding, and raises a change notification when
 * either is set. Setting State can rewrite Message. Error fills in the standard error text only
 * when the current message is empty, and states other than Finished, Starting and Error leave
 * Message as it is.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.Properties;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.ViewModels
{
    public class ComponentStatus : ObservableObject
    {
        private SyncStatus.StatusType _state;
        private string _message = string.Empty;

        public SyncStatus.StatusType State
        {
            get => _state;
            set
            {
                _state = value;

                // Finished (OK) and Starting (in progress) always overwrite the message with the standard text, so a
                // caller that sets Message and then one of these states loses its own text.
                switch (value)
                {
                    case SyncStatus.StatusType.Finished:
                        Message = Resources.ManageServiceView_StatusType_OK;
                        break;
                    case SyncStatus.StatusType.Starting:
                        Message = Resources.ManageServiceView_StatusType_InProgress;
                        break;
                    case SyncStatus.StatusType.Error:
                        // The check is against the empty string only, so a message that was set to
                        // null stays null under Error.
                        if (_message == string.Empty)
                        {
                            Message = Resources.ManageServiceView_StatusType_Error;
                        }
                        break;
                }
                // The Message change, if any, is raised before the State change, because the
                // switch above runs first.
                RaisePropertyChanged(nameof(State));
            }
        }

        public string Message
        {
            get => _message;
            set
            {
                _message = value;
                RaisePropertyChanged(nameof(Message));
            }
        }
    }
}
