/*
 * Implements IDialogService with members that do nothing and return default values: null for Views
 * and the nullable dialog results, the default MessageBoxResult, and empty strings for the
 * pickers. No window is ever shown. Being abstract, it can only be used through a derived class.
 */
using System.Collections.ObjectModel;
using System.Windows;

namespace Rallavik.Backup.ConfigurationTool.Service
{
    internal abstract class DialogServiceContract : IDialogService
    {
        public ReadOnlyCollection<FrameworkElement> Views
        {
            get { return default(ReadOnlyCollection<FrameworkElement>); }
        }

        public void Register(FrameworkElement view)
        {
        }

        public void Unregister(FrameworkElement view)
        {
        }

        public bool? ShowDialog(object ownerViewModel, object viewModel)
        {
            return default(bool?);
        }

        public bool? ShowDialog<T>(object ownerViewModel, object viewModel) where T : Window
        {
            return default(bool?);
        }

        public MessageBoxResult ShowMessageBox(object ownerViewModel, string messageBoxText, string caption,
                                               MessageBoxButton button, MessageBoxImage icon)
        {
            return default(MessageBoxResult);
        }

        public string ShowSaveFileDialog(object parentViewModel, string title, string extension)
        {
            // The empty string matches what DialogService returns when a file dialog is cancelled.
            return "";
        }

        public string ShowFolderBrowserDialog(string title)
        {
            return "";
        }

        public string ShowOpenFileDialog(object parentViewModel, string title, string extension)
        {
            return "";
        }
    }
}
