/*
 * Edits a recipient list through RecipientController and saves the edits for the active user. The
 * controller loads, holds and tracks the recipients. Each of its PropertyChanged events copies its
 * HasChanges into this window's dependency property, which enables or disables the Save button.
 * Loading refreshes the list and binds it. Closing and Refresh save with a prompt first, while the
 * Save button saves without asking.
 */
using OPUS.BusinessLogic.Controllers;
using OPUS.Global;
using Rallavik.UI.Wpf.Base;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmManageRecipientsMultipleDatabases.xaml
    /// </summary>
    public partial class frmManageRecipientsMultipleDatabases : frmBase
    {
        /// <summary>
        /// Owns the recipient data and the pending-change state this window mirrors.
        /// </summary>
        private RecipientController recipientController;

        public bool HasChanges
        {
            get { return (bool)GetValue(HasChangesProperty); }
            set
            {
                SetValue(HasChangesProperty, value);
                // Also set in the property-changed callback, which covers values set through
                // SetValue or bindings that bypass this setter.
                btnSave.IsEnabled = value;
            }
        }

        public static readonly DependencyProperty HasChangesProperty = DependencyProperty.Register("HasChanges", typeof(bool), typeof(frmManageRecipientsMultipleDatabases), new UIPropertyMetadata(false, HasChangesPropertyChanged));

        private static void HasChangesPropertyChanged(object sender, DependencyPropertyChangedEventArgs e)
        {
            var window = (frmManageRecipientsMultipleDatabases)sender;
            var hasChanges = (bool)e.NewValue;
            window.btnSave.IsEnabled = hasChanges;
        }

        public frmManageRecipientsMultipleDatabases()
        {
            InitializeComponent();

            this.recipientController = new RecipientController();
            // Any controller property change re-copies HasChanges, whichever property raised the
            // event.
            this.recipientController.PropertyChanged += recipientController_PropertyChanged;

            this.Closing += frmManageRecipientsMultipleDatabases_Closing;
            this.Loaded += frmManageRecipientsMultipleDatabases_Loaded;

            // Runs after InitializeComponent because it writes to controls created there.
            this.Translate();
        }

        void recipientController_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            this.HasChanges = this.recipientController.HasChanges;
        }

        private void Translate()
        {
            this.btnSave.Content = Properties.Resources.ResText_Save;
            this.btnRefresh.Content = Properties.Resources.ResText_Select;

            this.Title = Properties.Resources.frmManageRecipientsMultipleDatabases_Title;
        }

        private void frmManageRecipientsMultipleDatabases_Loaded(object sender, RoutedEventArgs e)
        {
            // The list is refreshed before binding, so the first display shows loaded data.
            this.recipientController.RefreshRecipientList();

            this.listRecipients.DataContext = this.recipientController.AllRecipients;
        }

        private void frmManageRecipientsMultipleDatabases_Closing(object sender, CancelEventArgs e)
        {
            // Closing is never cancelled here; answering No only skips the save.
            this.Save(askFirst: true);
        }

        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
            this.Save(false);
        }

        private void Save(bool askFirst = true)
        {
            if (this.HasChanges)
            {
                if (askFirst)
                {
                    // Choosing No returns without saving and leaves HasChanges as it is.
                    if (MessageBox.Show(Properties.Resources.frmManageRecipientsMultipleDatabases_SaveChangesQuestion, Properties.Resources.ResText_Save, MessageBoxButton.YesNo) == MessageBoxResult.No)
                        return;
                }

                // Whether HasChanges clears afterwards depends on the controller raising
                // PropertyChanged.
                this.recipientController.SaveChanges(OpusGlobal.Instance().ActiveUser.UserID);
            }
        }

        private void btnRefresh_Click(object sender, RoutedEventArgs e)
        {
            // Uses the default askFirst of true, so pending changes prompt first.
            this.Save();

            // The reload runs only when HasChanges is still true after Save, e.g. when the user
            // declined; with no pending changes the list is not refreshed.
            if (this.HasChanges)
            {
                this.recipientController.RefreshRecipientList();
            }
        }
    }
}
