using System;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// Implements a form that displays a checked list box and "OK" and "Cancel" buttons.  The UI instance that
    /// is passed to it is responsible for populating the contents of the checked list box and obtaining the user
    /// selections.
    /// </summary>
    public partial class frmSelectFromCheckedListBox : frmBase
	{
        private SelectFromCheckedListBoxUI _selectUI;

        #region Constructors
        #region frmSelectFromCheckedListBox
        /// <summary>
        /// Not to be used
        /// </summary>
        /// <exception cref="NotSupportedException"></exception>
        private frmSelectFromCheckedListBox() 
        {
            // Blocks creation without a helper, since every handler calls into _selectUI.
            throw new NotSupportedException();
        }

        /// <summary>
        /// Constructor for the form
        /// </summary>
        /// <param name="selectUI">Instance that provides specific behavior for the UI's actions.</param>
        public frmSelectFromCheckedListBox(SelectFromCheckedListBoxUI selectUI)
        {
            _selectUI = selectUI;
            // Translate must follow InitializeComponent, which creates the controls whose texts it
            // sets.
            InitializeComponent();
            Translate();
        }

        #endregion
        #endregion

        #region Event Handlers

        private void frmSelectFromCheckedListBox_Load(object sender, System.EventArgs e)
        {
            // The helper fills the list on Load, once the controls exist. A null selectUI is first
            // used here.
            _selectUI.Initialize();
        }

        private void cmdOK_Click(object sender, System.EventArgs e)
        {
            // A false result leaves the dialog open with the current ticks. cmdOK sets no
            // DialogResult of its own, so only this branch closes the form with OK.
            if (_selectUI.ReturnSelected())
            {
                DialogResult = System.Windows.Forms.DialogResult.OK;
                Close();
            }
        }

        private void cmdCancel_Click(object sender, System.EventArgs e)
        {
            DialogResult = System.Windows.Forms.DialogResult.Cancel;
            Close();
        }

        private void chkAll_CheckedChanged(object sender, System.EventArgs e)
        {
            _selectUI.CheckAllChanged();
        }

        #endregion

        #region Private Methods
        #region Translate
        private void Translate()
        {
            try
            {
                this.Text = Properties.Resources.frmSelectFromCheckedListBox_Text;
                cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                chkAll.Text = OPUS.UI.General.Properties.Resources.ResText_All;

            }
            catch (Exception ex)
            {
                // On failure the designer texts stay in place.
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }   
    
        #endregion
        #endregion
    }
}
