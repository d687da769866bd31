using System.Collections.ObjectModel;
using System.Windows;

namespace Rallavik.Backup.ConfigurationTool.Service
{
    /// <summary>
    /// Shows dialogs and message boxes for view models, owned by the window of the view bound to
    /// the owning view model.
    /// </summary>
    public interface IDialogService
    {
        ReadOnlyCollection<FrameworkElement> Views { get; }
        void Register(FrameworkElement view);
        void Unregister(FrameworkElement view);
        bool? ShowDialog(object ownerViewModel, object viewModel);
        bool? ShowDialog<T>(object ownerViewModel, object viewModel) where T : Window;
        MessageBoxResult ShowMessageBox(object ownerViewModel, string messageBoxText, string caption, MessageBoxButton button, MessageBoxImage icon);
        string ShowSaveFileDialog(object parentViewModel, string title, string extension);
        string ShowFolderBrowserDialog(string title);
        string ShowOpenFileDialog(object parentViewModel, string title, string extension);
    }
}
