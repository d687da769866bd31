/*
 * Shows dialogs, message boxes and file or folder pickers on behalf of view models. It finds each
 * owner window by looking up a registered view whose DataContext is the given view model. Views
 * join the registry through the IsRegisteredView attached property, whose change handler calls
 * Register or Unregister on the IDialogService resolved from ServiceLocator. Register needs the
 * view to sit inside a Window; if it does not yet, registration is retried on the view's Loaded
 * event. When an owner window closes, the views whose window is that owner are removed, so lookups
 * depend on the view still being registered.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using Microsoft.Win32;
using Rallavik.Backup.ConfigurationTool.WindowViewModelMapping;

namespace Rallavik.Backup.ConfigurationTool.Service
{
    internal class DialogService : IDialogService
    {
        /// <summary>
        /// Attached bool property; setting it on an element triggers
        /// IsRegisteredViewPropertyChanged, which registers the element when the value becomes true
        /// and unregisters it when it becomes false.
        /// </summary>
        public static readonly DependencyProperty IsRegisteredViewProperty =
            DependencyProperty.RegisterAttached("IsRegisteredView", typeof (bool), typeof (DialogService),
                                                new UIPropertyMetadata(
                                                    IsRegisteredViewPropertyChanged));

        /// <summary>
        /// Registered views; being a HashSet, registering the same element twice keeps a single
        /// entry.
        /// </summary>
        private readonly HashSet<FrameworkElement> _views;
        /// <summary>
        /// Read only by the ShowDialog overload that picks the window type from the view model's
        /// type; it is null when the constructor gets no argument.
        /// </summary>
        private readonly IWindowViewModelMappings _windowViewModelMappings;

        public DialogService(IWindowViewModelMappings windowViewModelMappings = null)
        {
            _windowViewModelMappings = windowViewModelMappings;
            _views = new HashSet<FrameworkElement>();
        }

        public ReadOnlyCollection<FrameworkElement> Views
        {
            // Returns a snapshot copy, so later registrations or removals do not change a
            // collection already handed out.
            get { return new ReadOnlyCollection<FrameworkElement>(_views.ToList()); }
        }

        public void Register(FrameworkElement view)
        {
            // A Window is its own owner; any other element is looked up through its parent chain,
            // which gives null before the element is placed in a window.
            var owner = GetOwner(view);
            if (owner == null)
            {
                // Deferred registration: LateRegister unhooks itself on Loaded and calls Register
                // again, once the element has been loaded into the tree.
                view.Loaded += LateRegister;
                return;
            }

            // Lets OwnerClosed remove this window's views when the window closes.
            owner.Closed += OwnerClosed;

            _views.Add(view);
        }

        public void Unregister(FrameworkElement view)
        {
            _views.Remove(view);
        }

        public bool? ShowDialog(object ownerViewModel, object viewModel)
        {
            // The window class is chosen from the view model's runtime type through the mappings;
            // the private overload then creates and shows it.
            var dialogType = _windowViewModelMappings.GetWindowTypeFromViewModelType(viewModel.GetType());
            return ShowDialog(ownerViewModel, viewModel, dialogType);
        }

        public bool? ShowDialog<T>(object ownerViewModel, object viewModel) where T : Window
        {
            return ShowDialog(ownerViewModel, viewModel, typeof (T));
        }

        public MessageBoxResult ShowMessageBox(object ownerViewModel, string messageBoxText, string caption,
                                               MessageBoxButton button, MessageBoxImage icon)
        {
            var owner = FindOwnerWindow(ownerViewModel);
            return MessageBox.Show(owner, messageBoxText, caption, button, icon);
        }

        public static bool GetIsRegisteredView(FrameworkElement target)
        {
            return (bool) target.GetValue(IsRegisteredViewProperty);
        }

        public static void SetIsRegisteredView(FrameworkElement target, bool value)
        {
            target.SetValue(IsRegisteredViewProperty, value);
        }

        private static void IsRegisteredViewPropertyChanged(DependencyObject target,
                                                            DependencyPropertyChangedEventArgs e)
        {
            // Skipped in the designer, so design-time rendering does not try to resolve the
            // service.
            if (DesignerProperties.GetIsInDesignMode(target)) return;
            var targetView = target as FrameworkElement;
            if (targetView != null)
            {
                if ((bool) e.NewValue)
                {
                    // Registration goes to the resolved service instance, so the views list lives
                    // on that instance rather than on the element.
                    ServiceLocator.Resolve<IDialogService>().Register(targetView);
                }
                else
                {
                    ServiceLocator.Resolve<IDialogService>().Unregister(targetView);
                }
            }
        }

        public string ShowSaveFileDialog(object parentViewModel, string title, string extension)
        {
            // Lists .bak backup files first with an all-files fallback; OverwritePrompt asks
            // before an existing file is replaced.
            var dialog = new SaveFileDialog
                             {
                                 Title = title,
                                 AddExtension = true,
                                 DefaultExt = extension,
                                 ValidateNames = true,
                                 CheckPathExists = true,
                                 OverwritePrompt = true,
                                 Filter = "Sql server backup files (*.bak)|*.bak|All Files (*.*)|*.*",
                                 FilterIndex = 0
                             };

            var ownerWindow = FindOwnerWindow(parentViewModel);
            var result = dialog.ShowDialog(ownerWindow);
            // ShowDialog returns a nullable bool; only true yields the chosen path, and any other
            // outcome yields an empty string.
            return result.Value ? dialog.FileName : "";
        }

        public string ShowFolderBrowserDialog(string title)
        {
            // Uses the Windows Forms folder picker, shown without an owner window and disposed
            // when the block ends.
            using (var folderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog())
            {
               
                    folderBrowserDialog.ShowNewFolderButton = true;
                    folderBrowserDialog.Description = title;

                   
                    var result = folderBrowserDialog.ShowDialog();

                    // Cancelling returns string.Empty, the same empty result that the file dialogs
                    // give.
                    return result == System.Windows.Forms.DialogResult.OK ? folderBrowserDialog.SelectedPath : string.Empty;
                
            }
        }

        public string ShowOpenFileDialog(object parentViewModel, string title, string extension)
        {
            var dialog = new OpenFileDialog
                             {
                                 Title = title,
                                 AddExtension = true,
                                 DefaultExt = extension,
                                 ValidateNames = true,
                                 CheckPathExists = true,
                             };

            var ownerWindow = FindOwnerWindow(parentViewModel);
            var result = dialog.ShowDialog(ownerWindow);
            return result.Value ? dialog.FileName : "";
        }

        private bool? ShowDialog(object ownerViewModel, object viewModel, Type dialogType)
        {
            // dialogType needs a public parameterless constructor and must derive from Window, or
            // the creation or the cast throws.
            var dialog = (Window) Activator.CreateInstance(dialogType);
            // FindOwnerWindow throws if the owner view model has no registered view, so the dialog
            // is not shown without an owner.
            dialog.Owner = FindOwnerWindow(ownerViewModel);
            dialog.WindowStartupLocation = WindowStartupLocation.CenterOwner;
            dialog.DataContext = viewModel;

            // Blocks until the dialog closes, then returns its DialogResult.
            return dialog.ShowDialog();
        }

        private Window FindOwnerWindow(object viewModel)
        {
            // DataContext is compared by reference. SingleOrDefault throws if two registered views
            // share the view model, and finding none gives null and the ArgumentException below.
            var viewForViewModel = _views.SingleOrDefault(v => v.DataContext == viewModel);

            if (viewForViewModel == null)
                throw new ArgumentException("Viewmodel is not referenced by any registered View.");

            //If a view has been associated with a viewmodel as a datacontext, 
            //but the view is not a (sub)class of window, 
            //then find the window that the view is (recursively) hosted in.
            var ownerWindow = viewForViewModel as Window ?? Window.GetWindow(viewForViewModel);

            if (ownerWindow == null)
                throw new InvalidOperationException("View is not contained within a Window.");

            return ownerWindow;
        }

        private void LateRegister(object sender, RoutedEventArgs e)
        {
            var view = sender as FrameworkElement;
            if (view != null)
            {
                view.Loaded -= LateRegister;
                Register(view);
            }
        }

        private void OwnerClosed(object sender, EventArgs e)
        {
            var owner = sender as Window;
            if (owner != null)
            {
                // ToArray copies the matches first, because Unregister removes items from the same
                // set being enumerated.
                foreach (var v in _views.Where(view => Window.GetWindow(view) == owner).ToArray())
                {
                    Unregister(v);
                }
            }
        }

        private Window GetOwner(FrameworkElement view)
        {
            return view as Window ?? Window.GetWindow(view);
        }
    }
}
