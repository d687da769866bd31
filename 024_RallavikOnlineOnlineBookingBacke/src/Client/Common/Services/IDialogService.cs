/*
 * The enums describe which buttons and icon a message box shows and which button closed it.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Services
{
    public enum DialogButton { OK, OKCancel, YesNo, YesNoCancel }

    public enum DialogImage { None, Asterisk, Error, Exclamation, Hand, Information, Question, Stop, Warning, Success }

    public enum DialogResponse { None, OK, Cancel, Yes, No }

    /// <summary>
    /// Message boxes and file dialogs for the view models.
    /// </summary>
    public interface IDialogService
    {
        /// <summary>
        /// The image defaults to Error, so a caller passing only the message gets an error icon.
        /// </summary>
        DialogResponse ShowException(string message, DialogImage image = DialogImage.Error);
        DialogResponse ShowMessage(string message, string caption, DialogButton button, DialogImage image);
        string OpenFileDialog(string filter);
        string SaveFileDialog(string filter);
    }
}
