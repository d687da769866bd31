/*
 * Dialog for adding a text or comment to an existing journal row. LoadData must be called before
 * the user saves: it fetches the referenced row through the shared controller, wraps it in a
 * JournalTextComment and binds it as the DataContext. Saving inserts that object with the active
 * business, employee and user IDs from the global singleton, refreshes open forms, then closes the
 * window.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using OPUS.Global;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Controllers;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmAddJournalTextComment.xaml
    /// </summary>
    public partial class frmAddJournalTextComment : Rallavik.UI.Wpf.Base.frmBase
    {
        /// <summary>
        /// Stays null if loading fails; save passes it to the controller as is.
        /// </summary>
        private JournalTextComment _JournalTextComment;
        private JournalController jc;

        public frmAddJournalTextComment()
        {
            InitializeComponent();
            
            // Captions are set in code after InitializeComponent, because the named controls must
            // exist first.
            Translate();
            
            jc = new JournalController();
        }

        public void LoadData(int referenceRecord_Id)
        {

            try
            {
                _JournalTextComment = new JournalTextComment(jc.GtalsaNixRow(referenceRecord_Id));
            }
            catch (Exception ex)
            {
                MessageBox.Show("Unable to load original journal row" + Environment.NewLine + ex.ToString());
            }

            // After a load failure the DataContext is left unchanged, so no row is shown.
            if (_JournalTextComment != null) this.DataContext = _JournalTextComment;
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        private void btnSave_Click(object sender, RoutedEventArgs e)
        {

            //lock button when clicked
            btnSave.IsEnabled = false;

            OpusGlobal global = OPUS.Global.OpusGlobal.Instance();

            // IDs are read from the global session when Save is clicked, not when the form opens.
            int blId = global.ActiveBusiness.BLID;
            int elId = global.ActiveEmployee.ELID;
            int userID = global.ActiveUser.UserID;

            try
            {
                jc.InsertJournalTextComment(_JournalTextComment, blId, elId, userID);
                // Other forms are refreshed only when the insert did not throw.
                global.DoRefreshAllForms(this);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Unable to save text/comment" + Environment.NewLine + ex.ToString());
            }

            // The window closes whether or not the insert succeeded; a failure shows only in the
            // message box.
            Close();
        }

        private void Translate()
        {
            btnCancel.Content = "Avbryt";
            btnSave.Content = "Spara";

            lblAddComment.Content = "Lägg till kommentar/text";
            lblOriginalText.Content = "Originaltext";

            Title = "Lägg till kommentar/text till journalrad";
        }
    }
}
