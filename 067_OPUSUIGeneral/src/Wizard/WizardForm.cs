/*
 * Runs a fixed-size dialog wizard. WizardPage controls added to the form are collected in order,
 * hidden and sized to the area above the separator, and the first one is activated when the form
 * loads. Back and Next ask the current page where to go: null means stay, an empty string means
 * the neighbouring page, and any other string is the Name of the target page. ActivatePage
 * performs every switch and lets the outgoing page (OnKillActive) and the incoming page
 * (OnSetActive) veto it. Finish closes the dialog with OK once the current page accepts, and
 * Cancel closes it with Cancel.
 */
namespace OPUS.UI.General.Wizard
{
	using System;
	using System.Collections;
	using System.ComponentModel;
	using System.Drawing;
	using System.Windows.Forms;
	using System.Diagnostics;

	/// <summary>
	/// Fixed-size wizard form hosting wizard pages above a separator.
	/// </summary>
	public class WizardForm : OPUS.UI.General.frmBase
    {
        #region Public Constants

        /// <summary>
        /// Result from OnWizardNext or OnWizardBack that means move to the neighbouring page. The
        /// handlers compare by string value, so any empty string has the same effect.
        /// </summary>
        public const string NextPage = "";
        /// <summary>
        /// Result that means stay on the current page; the handlers treat any null result this way.
        /// </summary>
        public const string NoPageChange = null;

        #endregion

        #region Protected Members

        /// <summary>
        /// The separator's top edge sets the height given to each page in OnControlAdded, so moving
        /// it changes the page area.
        /// </summary>
        private OpusGroupBox m_separator;
        protected OpusButton m_finishButton;
        protected OpusButton btnBack;
        protected OpusButton btnNext;
        protected OpusButton btnCancel;
        
        #endregion

        #region Private Members
        
        /// <summary>
        /// Holds the pages in the order they were added to the form. That order is what NextPage
        /// steps through, and m_selectedIndex indexes into it.
        /// </summary>
        private ArrayList   m_pages       = new ArrayList ();
        /// <summary>
        /// -1 means no page is active, and then the Back, Next and Finish handlers do nothing.
        /// </summary>
        private int         m_selectedIndex = -1;
        
        #endregion

        #region Constructor
        public WizardForm()
        {
            // Translate must run after this, because it writes to the buttons that
            // InitializeComponent creates.
            this.InitializeComponent();

            this.Translate();
        }
        #endregion

        #region Private Methods

        /// <summary>
        /// Set the selected index.
        /// </summary>
        private void ActivatePage(int newIndex)
        {
            // Valid indexes run from 0 to Count - 1; with no pages, every index is rejected.
            if (newIndex < 0 || newIndex >= this.m_pages.Count)
            {
                throw new ArgumentOutOfRangeException();
            }
            
            WizardPage oldPage = null;
            // The outgoing page is asked first; if it refuses, nothing changes and it stays shown.
            if (this.m_selectedIndex != -1)
            {
                oldPage = (WizardPage) this.m_pages[this.m_selectedIndex];
                if (!oldPage.OnKillActive())
                {
                    return;
                }
            }

            WizardPage newPage = (WizardPage) this.m_pages[newIndex];
            // If the incoming page refuses, the selection and visibility stay as they were,
            // although the old page's OnKillActive has already run.
            if (!newPage.OnSetActive())
            {
                return;
            }

            this.m_selectedIndex = newIndex;
            if (oldPage != null)
            {
                oldPage.Visible = false;
            }
            newPage.Visible = true;
            // Gives the newly shown page keyboard focus.
            newPage.Focus();
        }    
        
        /// <summary>
        /// Go back a page
        /// </summary>
        private void OnClickBack(object sender, System.EventArgs e)
        {
            try
            {
                if (this.m_selectedIndex != -1)
                {
                    WizardPage wp = (WizardPage) this.m_pages[this.m_selectedIndex];
                    // For example, with three pages and the second shown, NextPage activates index
                    // 0, a page's Name jumps to that page, and null leaves the second page shown.
                    string strResult = wp.OnWizardBack();
                    if (strResult != null)
                    {
                        if (strResult == WizardForm.NextPage) // "" - Special case 
                        {
                            // On the first page, a NextPage result is ignored rather than reaching
                            // ActivatePage's range check.
                            if (this.m_selectedIndex -1 >= 0)
                            {
                                this.ActivatePage(this.m_selectedIndex - 1);
                            }
                        }
                        else
                        {
                            // Every page whose Name matches is passed to ActivatePage in list
                            // order. A name that matches no page leaves the current page shown.
                            foreach (WizardPage page in this.m_pages)
                            {
                                if (page.Name == strResult)
                                {
                                    this.ActivatePage(this.m_pages.IndexOf(page));                             
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Exceptions from the page callbacks go to the base form's HandleError instead of
                // leaving the click handler.
                HandleError(ex);
            }
        }
        
        /// <summary>
        /// Pressed Cancel.
        /// </summary>
        private void OnClickCancel(object sender, System.EventArgs e)
        {
            // Assigning DialogResult closes a form shown with ShowDialog. The button is also the
            // form's CancelButton, so Escape takes this same path.
            this.DialogResult = DialogResult.Cancel;
        }

        /// <summary>
        /// Pressed Finish.
        /// </summary>
        private void OnClickFinish(object sender, System.EventArgs e)
        {
            try
            {
                if (this.m_selectedIndex != -1)
                {
                    WizardPage wp = (WizardPage) this.m_pages[this.m_selectedIndex];
                    // Because && short-circuits, OnKillActive runs only after OnWizardFinish has
                    // returned true. Both must return true for the dialog to close with OK.
                    if (wp.OnWizardFinish() && wp.OnKillActive())
                    {
                        this.DialogResult = DialogResult.OK;
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Go to next page.
        /// </summary>
        private void OnClickNext(object sender, System.EventArgs e)
        {
            try
            {
                if (this.m_selectedIndex != -1)
                {
                    WizardPage wp = (WizardPage) this.m_pages[this.m_selectedIndex];
                    string strResult = wp.OnWizardNext();
                    if (strResult != null)
                    {
                        // Mirrors the Back handler: with three pages and index 1 shown, NextPage
                        // moves to index 2, while on the last page it is ignored.
                        if (strResult == WizardForm.NextPage) // "" - Special case 
                        {
                            if (this.m_selectedIndex + 1 < this.m_pages.Count)
                            {
                                this.ActivatePage(this.m_selectedIndex + 1);
                            }
                        }
                        else
                        {
                            // As with Back, every page with a matching Name is activated in turn,
                            // and an unknown name changes nothing.
                            foreach (WizardPage page in this.m_pages)
                            {
                                if (page.Name == strResult)
                                {
                                    this.ActivatePage(this.m_pages.IndexOf(page));                             
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        #endregion

        #region Protected Methods

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);

            // Check if the control added is a WizardPage.
            WizardPage wp = e.Control as WizardPage;
            if (wp != null)
            {
                // Pages start hidden, so only the one ActivatePage shows is visible.
                wp.Visible  = false;
                wp.Location = new Point(0, 0);                
                // Each page spans the form's Width and stops at the separator's top (313 in the
                // designer layout), which leaves the button row uncovered.
                wp.Size     = new Size(this.Width, m_separator.Location.Y);
                this.m_pages.Add(wp);

                if (this.m_selectedIndex == -1)
                {
                    // OnLoad resets the index to -1 before ActivatePage(0), so no page is treated
                    // as the old page on first activation.
                    this.m_selectedIndex = 0;
                }
            }
        }
        
        protected override void OnLoad(System.EventArgs e) 
        {
            base.OnLoad(e);

            // Activate the first page.
            if (this.m_pages.Count > 0)
            {
                this.m_selectedIndex = -1;
                // If the first page's OnSetActive returns false, the index stays -1, no page is
                // shown and the navigation buttons do nothing.
                this.ActivatePage(0);
            }
        }
       
        #endregion

        #region Public Methods
        /// <summary>
        /// Only the caption changes. Translate sets it during construction, so a call made
        /// afterwards replaces the translated text.
        /// </summary>
        public void SetFinishText(string text)
        {
            // Change the Finish button text
            this.m_finishButton.Text = text;
        }

        /// <summary>
        /// Set any combination of the Wizard buttons.
        /// WizardButton.Next is the default button.
        /// </summary>
        public void SetWizardButtons(WizardButton flags)
        {
            // Each button is enabled only if its bit is set in flags. For example, Back | Next
            // enables those two and disables Cancel and Finish.
            this.btnBack.Enabled     = ((flags & WizardButton.Back)   == WizardButton.Back);
            this.btnNext.Enabled     = ((flags & WizardButton.Next)   == WizardButton.Next);
            this.btnCancel.Enabled   = ((flags & WizardButton.Cancel) == WizardButton.Cancel);
            this.m_finishButton.Enabled = ((flags & WizardButton.Finish) == WizardButton.Finish);
            
            // The Enter-key target follows Finish's visibility, not its enabled state. Visible
            // reads false while the form itself is not shown, so a call made before the form
            // appears picks btnNext.
            this.AcceptButton   = (this.m_finishButton.Visible == true)?this.m_finishButton: this.btnNext;
        }
        #endregion
        #region Translation
	    /// <summary>
	    /// Apply translation to all form contents, including menu items and controls.
	    /// </summary>
	    private void Translate()
	    {
		    // Captions.
            try
            {
                // If a resource lookup throws, the captions after it keep their designer text and
                // the error is only traced.
                this.btnBack.Text = OPUS.UI.General.Properties.Resources.cmdBack_Text;
                this.btnNext.Text = OPUS.UI.General.Properties.Resources.cmdNext_Text;
                this.btnCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                this.m_finishButton.Text = OPUS.UI.General.Properties.Resources.cmdFinish_Text;
            }
            catch (Exception resourceEx)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + resourceEx.Message);
            }
        }
	    #endregion

        #region InitializeComponent
        /// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            this.btnBack = new OpusButton();
            this.btnNext = new OpusButton();
            this.btnCancel = new OpusButton();
            this.m_finishButton = new OpusButton();
            this.m_separator = new OpusGroupBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // btnBack
            // 
            this.btnBack.BackColor = System.Drawing.Color.Transparent;
            this.btnBack.DockingControl = null;
            this.permissionProvider.SetEntity(this.btnBack, OPUS.Main.Entity.None);
            this.btnBack.Location = new System.Drawing.Point(244, 327);
            this.btnBack.Name = "btnBack";
            this.permissionProvider.SetPermission(this.btnBack, OPUS.Main.Permission.None);
            this.btnBack.Size = new System.Drawing.Size(80, 23);
            this.btnBack.TabIndex = 8;
            this.btnBack.Text = "< &Back";
            this.btnBack.UseVisualStyleBackColor = false;
            this.btnBack.Click += new System.EventHandler(this.OnClickBack);
            // 
            // btnNext
            // 
            this.btnNext.BackColor = System.Drawing.Color.Transparent;
            this.btnNext.DockingControl = null;
            this.permissionProvider.SetEntity(this.btnNext, OPUS.Main.Entity.None);
            this.btnNext.Location = new System.Drawing.Point(328, 327);
            this.btnNext.Name = "btnNext";
            this.permissionProvider.SetPermission(this.btnNext, OPUS.Main.Permission.None);
            this.btnNext.Size = new System.Drawing.Size(80, 23);
            this.btnNext.TabIndex = 9;
            this.btnNext.Text = "&Next >";
            this.btnNext.UseVisualStyleBackColor = false;
            this.btnNext.Click += new System.EventHandler(this.OnClickNext);
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = System.Drawing.Color.Transparent;
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this.btnCancel, OPUS.Main.Entity.None);
            this.btnCancel.Location = new System.Drawing.Point(412, 327);
            this.btnCancel.Name = "btnCancel";
            this.permissionProvider.SetPermission(this.btnCancel, OPUS.Main.Permission.None);
            this.btnCancel.Size = new System.Drawing.Size(80, 23);
            this.btnCancel.TabIndex = 11;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = false;
            this.btnCancel.Click += new System.EventHandler(this.OnClickCancel);
            // 
            // m_finishButton
            // 
            this.m_finishButton.BackColor = System.Drawing.Color.Transparent;
            this.m_finishButton.DockingControl = null;
            this.permissionProvider.SetEntity(this.m_finishButton, OPUS.Main.Entity.None);
            this.m_finishButton.Location = new System.Drawing.Point(160, 327);
            this.m_finishButton.Name = "m_finishButton";
            this.permissionProvider.SetPermission(this.m_finishButton, OPUS.Main.Permission.None);
            this.m_finishButton.Size = new System.Drawing.Size(80, 23);
            this.m_finishButton.TabIndex = 10;
            this.m_finishButton.Text = "&Finish";
            this.m_finishButton.UseVisualStyleBackColor = false;
            this.m_finishButton.Click += new System.EventHandler(this.OnClickFinish);
            // 
            // m_separator
            // 
            this.m_separator.Location = new System.Drawing.Point(0, 313);
            this.m_separator.Name = "m_separator";
            this.m_separator.Size = new System.Drawing.Size(499, 2);
            this.m_separator.TabIndex = 7;
            this.m_separator.TabStop = false;
            // 
            // WizardForm
            // 
            this.AcceptButton = this.btnNext;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(497, 360);
            this.Controls.Add(this.btnBack);
            this.Controls.Add(this.btnNext);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.m_finishButton);
            this.Controls.Add(this.m_separator);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "WizardForm";
            this.ShowInTaskbar = false;
            this.Text = "WizardForm";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }
		#endregion
	}
}
