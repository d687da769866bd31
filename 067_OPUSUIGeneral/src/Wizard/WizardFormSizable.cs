/*
 * Runs a resizable variant of the wizard. WizardPage controls added straight to the form are
 * collected in order, hidden and docked to fill, and the first one is activated when the form
 * loads. A horizontal split puts the page area in the top panel and a fixed-height strip holding
 * Back, Next and Cancel in the bottom one. Navigation works the same way: the current page's
 * OnWizardNext or OnWizardBack result chooses to stay, move to the neighbour or jump to a named
 * page. ActivatePage lets both pages veto the switch. There is no Finish button, and Cancel closes
 * the form.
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
	/// Resizable wizard form hosting docked wizard pages.
	/// </summary>
	public class WizardFormSizable : OPUS.UI.General.frmBase
    {
        #region Public Constants

        /// <summary>
        /// Result from OnWizardNext or OnWizardBack that means move to the neighbouring page.
        /// </summary>
        public const string NextPage = "";
        /// <summary>
        /// Result that means stay on the current page; a null result is treated this way.
        /// </summary>
        public const string NoPageChange = null;

        #endregion

        #region Protected Members

        protected OpusButton btnBack;
        protected OpusButton btnNext;
        protected OpusButton btnCancel;
        #endregion
        /// <summary>
        /// Top area of the split, exposed through MainPanel.
        /// </summary>
        protected OpusPanel pnMain;
        /// <summary>
        /// Bottom strip of the split. With a 323-pixel client height, a splitter distance of 261
        /// and the default 4-pixel splitter, it is 58 pixels tall. It keeps that height on resize
        /// because Panel2 is the fixed panel.
        /// </summary>
        protected OpusPanel pnButtons;
        protected System.Windows.Forms.SplitContainer splitContainer1;

        /// <summary>
        /// Returns pnMain as a plain Control. Pages added to it raise pnMain's ControlAdded, not
        /// this form's OnControlAdded, so they are not registered as wizard pages.
        /// </summary>
        public System.Windows.Forms.Control MainPanel
        {
            get { return this.pnMain; }
        }
        #region Private Members
        
        /// <summary>
        /// Holds the pages in the order they were added; _selectedIndex indexes into this list.
        /// </summary>
        private ArrayList   _pages       = new ArrayList ();
        /// <summary>
        /// -1 means no page is active, and then the Back and Next handlers do nothing.
        /// </summary>
        private int         _selectedIndex = -1;
        
        #endregion

        #region Constructor
        public WizardFormSizable()
        {
            // Translate needs the buttons that InitializeComponent creates.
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
            if (newIndex < 0 || newIndex >= this._pages.Count)
            {
                throw new ArgumentOutOfRangeException();
            }
            
            WizardPage oldPage = null;
            if (this._selectedIndex != -1)
            {
                oldPage = (WizardPage) this._pages[this._selectedIndex];
                // The outgoing page can refuse to be left, and then nothing changes.
                if (!oldPage.OnKillActive())
                {
                    return;
                }
            }

            WizardPage newPage = (WizardPage) this._pages[newIndex];
            // If the incoming page refuses, the old page stays selected and visible, although its
            // OnKillActive has already run.
            if (!newPage.OnSetActive())
            {
                return;
            }

            this._selectedIndex = newIndex;
            if (oldPage != null)
            {
                oldPage.Visible = false;
            }
            newPage.Visible = true;
            newPage.Focus();
        }    
        
        /// <summary>
        /// Go back a page
        /// </summary>
        private void OnClickBack(object sender, System.EventArgs e)
        {
            try
            {
                if (this._selectedIndex != -1)
                {
                    WizardPage wp = (WizardPage) this._pages[this._selectedIndex];
                    string strResult = wp.OnWizardBack();
                    if (strResult != null)
                    {
                        // Compares against WizardForm.NextPage, which holds the same empty string
                        // as this class's own constant.
                        if (strResult == WizardForm.NextPage) // "" - Special case 
                        {
                            // On the first page, a NextPage result is ignored rather than reaching
                            // ActivatePage's range check.
                            if (this._selectedIndex -1 >= 0)
                            {
                                this.ActivatePage(this._selectedIndex - 1);
                            }
                        }
                        else
                        {
                            // Every page whose Name matches is activated in list order; an unknown
                            // name leaves the current page shown.
                            foreach (WizardPage page in this._pages)
                            {
                                if (page.Name == strResult)
                                {
                                    this.ActivatePage(this._pages.IndexOf(page));                             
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
            // Closes the form rather than setting DialogResult here. The button's own DialogResult
            // of Cancel is what a modal caller receives.
            this.Close();
        }

        /// <summary>
        /// Go to next page.
        /// </summary>
        private void OnClickNext(object sender, System.EventArgs e)
        {
            try
            {
                if (this._selectedIndex != -1)
                {
                    WizardPage wp = (WizardPage) this._pages[this._selectedIndex];
                    string strResult = wp.OnWizardNext();
                    if (strResult != null)
                    {
                        if (strResult == WizardForm.NextPage) // "" - Special case 
                        {
                            // With three pages and index 1 shown, NextPage moves to index 2; on
                            // the last page it is ignored.
                            if (this._selectedIndex + 1 < this._pages.Count)
                            {
                                this.ActivatePage(this._selectedIndex + 1);
                            }
                        }
                        else
                        {
                            foreach (WizardPage page in this._pages)
                            {
                                if (page.Name == strResult)
                                {
                                    this.ActivatePage(this._pages.IndexOf(page));                             
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Exceptions from OnWizardNext or from activating the target page are handed to
                // HandleError.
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
                wp.Visible  = false;
                // Fill docking sizes each page to its parent's remaining client area and keeps it
                // sized as the form is resized, so no size is computed here.
                wp.Dock = DockStyle.Fill;
                this._pages.Add(wp);

                // OnLoad resets the index to -1 before ActivatePage(0), so no page is treated as
                // the old page on first activation.
                if (this._selectedIndex == -1)
                {
                    this._selectedIndex = 0;
                }
            }
        }
        
        protected override void OnLoad(System.EventArgs e) 
        {
            base.OnLoad(e);

            // Activate the first page.
             if (this._pages.Count > 0)
            {
                this._selectedIndex = -1;
                // If the first page's OnSetActive returns false, the index stays -1 and no page is
                // shown.
                this.ActivatePage(0);
            }
        }
       
        #endregion

        #region Public Methods
        /// <summary>
        /// Set any combination of the Wizard buttons.
        /// WizardButton.Next is the default button.
        /// </summary>
        public virtual void SetWizardButtons(WizardButton flags)
        {
            // Each button is enabled only if its bit is set in flags. For example, Next | Cancel
            // disables Back.
            this.btnBack.Enabled     = ((flags & WizardButton.Back) == WizardButton.Back);
            this.btnNext.Enabled     = ((flags & WizardButton.Next) == WizardButton.Next);
            this.btnCancel.Enabled   = ((flags & WizardButton.Cancel) == WizardButton.Cancel);
            
            // Enter always triggers Next here, whatever flags enable.
            this.AcceptButton   = this.btnNext;
        }

        /// <summary>
        /// Virtual, so a derived wizard can override how Back is shown or hidden.
        /// </summary>
        public virtual void SetBackButtonVisible(bool visible)
        {
            this.btnBack.Visible = visible;
        }
        public void SetNextButtonVisible(bool visible)
        {
            this.btnNext.Visible = visible;
        }
        /// <summary>
        /// Replaces the caption that Translate set during construction.
        /// </summary>
        public void SetCancelButtonText(string text)
        {
            this.btnCancel.Text = text;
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
            this.pnMain = new OpusPanel();
            this.pnButtons = new OpusPanel();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.pnButtons.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.SuspendLayout();
            // 
            // btnBack
            // 
            this.btnBack.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnBack.BackColor = System.Drawing.Color.Transparent;
            this.btnBack.DockingControl = null;
            this.btnBack.Location = new System.Drawing.Point(379, 17);
            this.btnBack.Name = "btnBack";
            this.btnBack.Size = new System.Drawing.Size(80, 23);
            this.btnBack.TabIndex = 8;
            this.btnBack.Text = "< &Back";
            this.btnBack.UseVisualStyleBackColor = false;
            this.btnBack.Click += new System.EventHandler(this.OnClickBack);
            // 
            // btnNext
            // 
            this.btnNext.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnNext.BackColor = System.Drawing.Color.Transparent;
            this.btnNext.DockingControl = null;
            this.btnNext.Location = new System.Drawing.Point(463, 17);
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new System.Drawing.Size(80, 23);
            this.btnNext.TabIndex = 9;
            this.btnNext.Text = "&Next >";
            this.btnNext.UseVisualStyleBackColor = false;
            this.btnNext.Click += new System.EventHandler(this.OnClickNext);
            // 
            // btnCancel
            // 
            this.btnCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnCancel.BackColor = System.Drawing.Color.Transparent;
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.DockingControl = null;
            this.btnCancel.Location = new System.Drawing.Point(547, 17);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(80, 23);
            this.btnCancel.TabIndex = 11;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = false;
            this.btnCancel.Click += new System.EventHandler(this.OnClickCancel);
            // 
            // pnMain
            // 
            this.pnMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnMain.Location = new System.Drawing.Point(0, 0);
            this.pnMain.Name = "pnMain";
            this.pnMain.Size = new System.Drawing.Size(639, 261);
            this.pnMain.TabIndex = 12;
            // 
            // pnButtons
            // 
            this.pnButtons.Controls.Add(this.btnCancel);
            this.pnButtons.Controls.Add(this.btnBack);
            this.pnButtons.Controls.Add(this.btnNext);
            this.pnButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnButtons.Location = new System.Drawing.Point(0, 0);
            this.pnButtons.Name = "pnButtons";
            this.pnButtons.Size = new System.Drawing.Size(639, 58);
            this.pnButtons.TabIndex = 13;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2;
            this.splitContainer1.IsSplitterFixed = true;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.pnMain);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.pnButtons);
            this.splitContainer1.Size = new System.Drawing.Size(639, 323);
            this.splitContainer1.SplitterDistance = 261;
            this.splitContainer1.TabIndex = 14;
            // 
            // WizardFormSizable
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(639, 323);
            this.Controls.Add(this.splitContainer1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "WizardFormSizable";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "WizardForm";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.pnButtons.ResumeLayout(false);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
		#endregion
	}
}
