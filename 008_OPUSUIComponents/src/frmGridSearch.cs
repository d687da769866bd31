/*
 * Builds a small search dialog that only gathers input: the text to find, match-case and
 * search-backwards options, and a find-next button, with no search logic of its own. Callers read
 * and set these through the public properties and react to the button themselves. The constructor
 * builds the controls, then replaces their designer texts with localized resources. Expanding or
 * collapsing the options group resizes the whole form, and each time the form becomes visible the
 * criteria box takes focus.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Diagnostics;
using OPUS.UI.General;

namespace OPUS.UI.Components
{
    /// <summary>
    /// Summary description for frmGridSearch.
    /// </summary>
    public partial class frmGridSearch : frmBase
    {
        #region Method
        private void frmGridSearch_Load(object sender, System.EventArgs e)
        {

        }
        private void ultraExpandableGroupBox1_ExpandedStateChanging(object sender, System.ComponentModel.CancelEventArgs e)
        {

        }

        /// <summary>
        /// Swaps between two fixed outer form sizes so that collapsing the options group shrinks
        /// the dialog instead of leaving empty space.
        /// </summary>
        private void ultraExpandableGroupBox1_ExpandedStateChanged(object sender, System.EventArgs e)
        {
            if (this.grpAlternatives.Expanded) this.Size = this._sizeExpanded;
            else this.Size = this._sizeCollapsed;
        }
        #endregion	

        #region Properties
        public System.Windows.Forms.TextBox TxtSearchCriteria
        {
            get { return this.txtSearchCriteria; }
        }

        public System.Windows.Forms.CheckBox ChkMatchCase
        {
            get { return this.chkMatchCase; }
        }

        public System.Windows.Forms.CheckBox ChkSearchBackwards
        {
            get { return this.chkSearchBackwards; }
        }

        public Infragistics.Win.Misc.UltraButton FindNextButton
        {
            get { return this.cmdFindNext; }
        }

        /// <summary>
        /// Reads and writes the text box directly, so a value set before showing is what the user
        /// sees and can edit.
        /// </summary>
        public string SearchCriteria
        {
            set { this.txtSearchCriteria.Text = value; }
            get { return this.txtSearchCriteria.Text; }
        }
        #endregion

        #region Method
        public frmGridSearch()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
            // Runs after InitializeComponent so the resource texts overwrite the designer's
            // default captions.
            Translate();
        }
        #endregion

        #region Size
        /// <summary>
        /// These are outer form sizes including borders, not client sizes; the expanded one is 58
        /// pixels taller to fit the option checkboxes.
        /// </summary>
        private System.Drawing.Size _sizeExpanded = new Size(316, 196);
        private System.Drawing.Size _sizeCollapsed = new Size(316, 138);
        #endregion

        #region Method
        private void frmGridSearch_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Escape) this.Close();
        }

        private void frmGridSearch_Shown(object sender, EventArgs e)
        {

        }

        private void frmGridSearch_VisibleChanged(object sender, EventArgs e)
        {
            if (this.Visible)
            {
                this.txtSearchCriteria.Focus();
                // Selecting existing text lets the user overwrite the previous criteria by simply
                // typing.
                if(this.txtSearchCriteria.Text != "")
                    this.txtSearchCriteria.SelectAll();
            }
        }

        private void Translate()
        {
            //Translate the texts on a form into the active prefered language
            try
            {
                //General texts and captions
                this.Text = Properties.Resources.frmGridSearch_Text;
                this.cmdFindNext.Text = Properties.Resources.frmGridSearch_cmdFindNext_Text;
                // The colon is appended here, so the resource string should not contain one.
                this.lblSearchCriteria.Text = Properties.Resources.frmGridSearch_lblSearchCriteria_Text + ":";
                this.grpAlternatives.Text = Properties.Resources.frmGridSearch_grpAlternatives_Text;
                this.chkSearchBackwards.Text = Properties.Resources.frmGridSearch_chkSearchBackwards_Text;
                this.chkMatchCase.Text = Properties.Resources.frmGridSearch_chkMatchCase_Text;
            }
            catch(Exception err) 
            {
                // Any failure is only traced, leaving the designer captions in place rather than
                // stopping the form from opening.
                Trace.WriteLine("Exception: " + err.Message);
            }
        }
        #endregion
    }
}
