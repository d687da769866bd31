/*
 * Shows WPF message boxes and file dialogs behind the IDialogService interface, converting the
 * interface's own button, image and response enums to the WPF ones and back. Each call blocks
 * until the user closes the window. The three private mappers throw ArgumentOutOfRangeException
 * for any value they do not list.
 */
using System;
using Microsoft.Win32;
using System.Windows;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Common.Services
{
    public class ModalDialogService : IDialogService
    {
        private string _fileName;

        public ModalDialogService()
        {
        }

        /// <summary>
        /// Maps one-to-one onto the four WPF button sets, and any other DialogButton value throws.
        /// </summary>
        private static MessageBoxButton GetButton(DialogButton button)
        {
            switch (button)
            {
                case DialogButton.OK:
                    return MessageBoxButton.OK;
                case DialogButton.OKCancel:
                    return MessageBoxButton.OKCancel;
                case DialogButton.YesNo:
                    return MessageBoxButton.YesNo;
                case DialogButton.YesNoCancel:
                    return MessageBoxButton.YesNoCancel;
                default:
                    throw new ArgumentOutOfRangeException("button", "Invalid button");
            }
        }

        /// <summary>
        /// Several names share one WPF icon: Error, Hand and Stop all show Hand; Information and
        /// Success show Asterisk; Warning shows Exclamation.
        /// </summary>
        private static MessageBoxImage GetImage(DialogImage image)
        {
            switch (image)
            {
                case DialogImage.Asterisk:
                    return MessageBoxImage.Asterisk;
                case DialogImage.Error:
                    return MessageBoxImage.Hand;
                case DialogImage.Exclamation:
                    return MessageBoxImage.Exclamation;
                case DialogImage.Hand:
                    return MessageBoxImage.Hand;
                case DialogImage.Information:
                case DialogImage.Success:
                    return MessageBoxImage.Asterisk;
                case DialogImage.None:
                    return MessageBoxImage.None;
                case DialogImage.Question:
                    return MessageBoxImage.Question;
                case DialogImage.Stop:
                    return MessageBoxImage.Hand;
                case DialogImage.Warning:
                    return MessageBoxImage.Exclamation;
                default:
                    throw new ArgumentOutOfRangeException("image", "Invalid image");
            }
        }

        /// <summary>
        /// Covers all five WPF MessageBoxResult values, so the default branch is reached only by a
        /// value cast from an undefined number.
        /// </summary>
        private static DialogResponse GetResponse(MessageBoxResult result)
        {
            switch (result)
            {
                case MessageBoxResult.Cancel:
                    return DialogResponse.Cancel;
                case MessageBoxResult.No:
                    return DialogResponse.No;
                case MessageBoxResult.None:
                    return DialogResponse.None;
                case MessageBoxResult.OK:
                    return DialogResponse.OK;
                case MessageBoxResult.Yes:
                    return DialogResponse.Yes;
                default:
                    throw new ArgumentOutOfRangeException("result", "Invalid result");
            }
        }

        /// <summary>
        /// Always uses the caption Error and a single OK button, so it returns OK without reading
        /// the box's result. The image defaults to Error, which shows the Hand icon.
        /// </summary>
        public DialogResponse ShowException(string message, DialogImage image = DialogImage.Error)
        {
            MessageBox.Show(message, "Error", MessageBoxButton.OK, GetImage(image));

            return DialogResponse.OK;
        }

        public DialogResponse ShowMessage(string message, string caption, DialogButton button, DialogImage image)
        {
            return GetResponse(MessageBox.Show(message, caption, GetButton(button), GetImage(image)));
        }

        /// <summary>
        /// The ShowDialog result is ignored, so a cancelled dialog returns the unchanged FileName,
        /// which is an empty string for a new dialog, and callers must treat empty as no selection.
        /// Filter takes bar-separated description and pattern pairs, and a malformed filter throws
        /// ArgumentException.
        /// </summary>
        public string OpenFileDialog(string filter)
        {
            var openFileDialog = new OpenFileDialog{ Filter = filter };
            openFileDialog.ShowDialog();
            return openFileDialog.FileName;
        }

        /// <summary>
        /// As with OpenFileDialog, the chosen path is returned without checking ShowDialog, and no
        /// file is created or written here.
        /// </summary>
        public string SaveFileDialog(string filter)
        {
            var saveFileDialog = new SaveFileDialog { Filter = filter };
            saveFileDialog.ShowDialog();
            return saveFileDialog.FileName;
        }
    }
}
