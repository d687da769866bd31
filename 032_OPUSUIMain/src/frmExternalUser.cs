/*
 * Lets the user pick a domain user from the directory through a cascade of filters and a paged
 * result list. On load the domain list is bound to its combo box. Each domain selection refills
 * the top-level OU combo, and each top-OU selection refills the sub-OU combo. Search freezes those
 * choices and the name boxes into one criteria object, which FillListBox reuses for every page. OK
 * closes the dialog only when validation passes, and CurrentMembershipUser then yields the chosen
 * list item. Any failure while loading OUs or users closes the dialog with Cancel.
 */
namespace OPUS.UI.Main
{
    using OPUS.BusinessLogic.Helpers;
    using OPUS.Global;
    using OPUS.General;
    using OPUS.UI.General;
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.Drawing;
    using System.Web.Security;
    using System.Windows.Forms;

    using OPUS.UI.Main.Properties;

    internal class frmExternalUser : frmBase
    {
        #region Properties

        /// <summary>
        /// Returns the list's selected item, or null when nothing is selected. On the first page
        /// this can be the placeholder entry, whose user name is the translated "none" text and
        /// whose provider key is null.
        /// </summary>
        public MembershipUser CurrentMembershipUser
        {
            get { return this.lstBoxADusers.SelectedItem as MembershipUser; }
        }

        #endregion

        #region Fields

        /// <summary>
        /// Obtained on the first domain selection and reused afterwards. FillCboSubOu and
        /// FillListBox call it without a null check, so they depend on FillCboTopOu having run
        /// first.
        /// </summary>
        private DomainMembershipProvider _membershipProvider;
        /// <summary>
        /// Zero-based page number sent to the provider. Every search resets it to 0, and the paging
        /// buttons move it by one.
        /// </summary>
        private int _pageIndex;
        /// <summary>
        /// Built by the first search and overwritten by each later one. Paging reuses it, so next
        /// and previous pages keep the filters of the last search even if the boxes were edited
        /// since.
        /// </summary>
        private ADSearchCriteria _adSearch;

        private OpusButton cmdCancel;
        private OpusButton cmdOK;

        private OpusLabel lblSearchResult;
        private OpusTextBox txtDisplayName;
        private OpusLabel lblDisplayName;
        private OpusListBox lstBoxADusers;
        private OpusButton btnNextPage;
        private OpusPanel pnlUsers;
        private OpusGroupBox grpBoxUsers;
        private OpusComboBox cboTopOu;
        private OpusButton btnPrevPage;
        private OpusPanel pnlUserInfo;
        private OpusGroupBox grpBoxUserInfo;
        private OpusTextBox txtBoxEmail;
        private OpusLabel lblEmail;
        private OpusLabel lblOU;
        private OpusTextBox tboDesc;
        private OpusLabel lblDescpription;
        private OpusButton btnSearch;
        private OpusLabel lblSurName;
        private OpusLabel lblGivenName;
        private OpusTextBox tboSurName;
        private OpusTextBox tboGivenName;
        private OpusLabel lblDomains;
        private OpusComboBox cboDomains;
        private OpusLabel lblSubOu;
        private OpusComboBox cboSubOu;
        private OpusLabel lblPage;

        private string _initialExternalUsername = "";
        /// <summary>
        /// Both strings are filled by Translate. FillFirstPage uses _resNone as the placeholder's
        /// user name, and the fill methods put _msgRetrieveFailed ahead of the exception text.
        /// </summary>
        private string _resNone = "";
        private string _msgRetrieveFailed = "";
        /// <summary>
        /// Users per page. For example, 60 matches give ceil(60 / 27) = 3 pages.
        /// </summary>
        private readonly int _pageSize = 27;
        #endregion

        #region Constructor

        public frmExternalUser()
        {
            this.InitializeComponent();
            // Translate must run after InitializeComponent because it writes the text of controls
            // that InitializeComponent creates.
            this.Translate();
            this._pageIndex = 0;
        }

        public frmExternalUser(string initialExternalUsername) : this()
        {
            _initialExternalUsername = initialExternalUsername;
        }

        #endregion

        #region FrmExternalUser_FormLoad

        private void frmExternalUser_Load(object sender, EventArgs e)
        {
            this.lstBoxADusers.Visible = true;
            FillCboDomains();
            // The result list is marked as not allowed empty for the form's validation, while the
            // read-only display-name box may be empty.
            errorProvider.SetAllowEmpty(lstBoxADusers, false);
            errorProvider.SetAllowEmpty(txtDisplayName, true);
        }

        #endregion

        #region UI filling

        private void FillCboDomains()
        {
            Cursor current = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;


            this.cboDomains.Items.Clear();

            List<string> domains = LogonWin32.GetDomainList();

            // Binding the list selects the first domain, which raises cboDomains_IndexChanged.
            // That starts the cascade into FillCboTopOu and then FillCboSubOu.
            this.cboDomains.DataSource = domains;

            Cursor.Current = current;
        }

        private void FillCboTopOu()
        {
            Cursor current = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                List<string> topOus;
                // The provider is taken from the global active membership provider once and cast
                // to the domain type. Later calls only switch its Domain.
                if (this._membershipProvider == null)
                {
                    this._membershipProvider = (DomainMembershipProvider)OpusGlobal.Instance().ActiveMembershipProvider;
                    this._membershipProvider.Domain = this.cboDomains.SelectedItem.ToString();
                    topOus = this._membershipProvider.GetOus(new ADSearchCriteria { Domain = this.cboDomains.SelectedItem.ToString() });
                }
                else
                {
                    this._membershipProvider.Domain = this.cboDomains.SelectedItem.ToString();
                    topOus = this._membershipProvider.GetOus(new ADSearchCriteria { Domain = this.cboDomains.SelectedItem.ToString() });
                }

                // The sentinel goes first so it is the default selection. btnSearch turns it into
                // an empty TopOu, meaning no OU filter.
                topOus.Insert(0, "<Show all users>");
                this.cboTopOu.DataSource = topOus;
            }
            catch (Exception exception)
            {
                Trace.WriteLine("Exception: " + exception.Message);
                string msg = string.Format("{0}\n{1}", _msgRetrieveFailed, exception.Message);
                UserMessage.ShowInformation(this, msg);
                // Cancelling and closing here means the caller never receives a selection that was
                // based on a partial load.
                this.DialogResult = DialogResult.Cancel;
                this.Close();
            }
            finally
            {
                Cursor.Current = current;
            }
        }
        
        private void FillCboSubOu()
        {
            Cursor current = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;


            try
            {
                List<string> subOus;

                // With the top-level sentinel chosen, no directory query is made, and the sub-OU
                // list holds only its own sentinel.
                if (this.cboTopOu.SelectedItem.ToString() == "<Show all users>")
                {
                    subOus = new List<string>();
                } 
                else
                {
                    subOus = this._membershipProvider.GetOus(new ADSearchCriteria { Domain = this.cboDomains.SelectedItem.ToString(), TopOu = this.cboTopOu.SelectedItem.ToString() });
                }

                subOus.Insert(0, "<Show all users>");
                this.cboSubOu.DataSource = subOus;
            }
            catch (Exception exception)
            {
                Trace.WriteLine("Exception: " + exception.Message);
                string msg = string.Format("{0}\n{1}", _msgRetrieveFailed, exception.Message);
                UserMessage.ShowInformation(this, msg);
                this.DialogResult = DialogResult.Cancel;
                this.Close();
            }
            finally
            {
                Cursor.Current = current;
            }
        }

        private void FillListBox()
        {
            Cursor current = Cursor.Current;

            Cursor.Current = Cursors.WaitCursor;

            // The list is cleared before the fetch, so a failed fetch leaves it empty before the
            // dialog closes.
            this.lstBoxADusers.Items.Clear();


            MembershipUserCollection membershipUserCollection = null;
            int numOfRec = 0;
            try
            {
                // numOfRec receives the total number of matches across all pages, not just the
                // number on this page. The paging buttons and the page label depend on that total.
                membershipUserCollection = this._membershipProvider.GetAllUsers(this._pageIndex, _pageSize, out numOfRec, this._adSearch);

                // Only page 0 gets the "none" placeholder, so page 0 shows up to 28 rows and later
                // pages up to 27.
                if (this._pageIndex == 0)
                {
                    FillFirstPage(membershipUserCollection);
                }
                else
                {
                    FillNextPage(membershipUserCollection);
                }

                TogglePageButtons(numOfRec);

                // Selecting the first row raises lstBoxADusers_SelectedIndexChanged, which fills
                // the detail boxes. On page 0 that row is the placeholder.
                this.lstBoxADusers.SelectedIndex = 0;

                // With 60 matches and _pageIndex 1, the label reads "Page 2 of 3", since ceil(60 /
                // 27.0) = 3.
                this.lblPage.Text = "Page " + (this._pageIndex + 1).ToString() + " of " + Math.Ceiling(numOfRec / (double)_pageSize).ToString();

            }
            catch (Exception exception)
            {
                Trace.WriteLine("Exception: " + exception.Message);
                string msg = string.Format("{0}\n{1}", _msgRetrieveFailed, exception.Message);
                UserMessage.ShowInformation(this, msg);
                this.DialogResult = DialogResult.Cancel;
                this.Close();
            }
            finally
            {
                Cursor.Current = current;
            }
        }

        /// <summary>
        /// Enables / disables the NextPage and PreviousPage buttons depending on the current index.
        /// </summary>
        /// <param name="totalRecords">The total nuber of records matching the seach criteria.</param>
        private void TogglePageButtons(int totalRecords)
        {
            // Next is enabled while matches remain beyond this page. With 60 matches, page index 1
            // gives 60 > 54, so it is enabled; page index 2 gives 60 > 81, so it is disabled.
            this.btnNextPage.Enabled = totalRecords > ((1 + _pageIndex) * _pageSize) ? true : false;
            this.btnPrevPage.Enabled = _pageIndex > 0 ? true : false;
        }

        private void FillNextPage(MembershipUserCollection membershipUserCollection)
        {
            AddUsersToListBox(membershipUserCollection);
        }

        private void FillFirstPage(MembershipUserCollection membershipUserCollection)
        {
            AddUsersToListBox(membershipUserCollection);

            // The placeholder carries the active provider's name, the translated "none" text as
            // user name, an empty email and minimum dates. The detail pane therefore shows the
            // "not specified" texts for it.
            MembershipUser blankItem = new MembershipUser(
                                                          OpusGlobal.Instance().ActiveMembershipProvider.Name,
                                                          this._resNone,
                                                          providerUserKey: null,
                                                          email: "",
                                                          passwordQuestion: null,
                                                          comment: null,
                                                          isApproved: false,
                                                          isLockedOut: false,
                                                          creationDate: DateTime.MinValue,
                                                          lastLoginDate: DateTime.MinValue,
                                                          lastActivityDate: DateTime.MinValue,
                                                          lastPasswordChangedDate: DateTime.MinValue,
                                                          lastLockoutDate: DateTime.MinValue);

            // The placeholder is inserted at position 0 after the real users are added, so it
            // heads the list and becomes the default selection.
            this.lstBoxADusers.Items.Insert(0, blankItem);
        }

        private void AddUsersToListBox(MembershipUserCollection membershipUserCollection)
        {
            if (membershipUserCollection.Count != 0)
            {
                foreach (MembershipUser membershipUser in membershipUserCollection)
                {
                    this.lstBoxADusers.Items.Add(membershipUser);
                }
            }
        }
        #endregion

        #region Translation

        public override void Translate()
        {
            try
            {
                // Writes the translated text into each control and caches the two strings used
                // later by the fill methods.
                this.Text = Resources.ResText_ExternalUser;
                this.cmdOK.Text = global::OPUS.UI.General.Properties.Resources.cmdOK_Text;
                this.cmdCancel.Text = global::OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                this.lblSearchResult.Text = global::OPUS.UI.General.Properties.Resources.ResText_Username + ":";
                this.lblDisplayName.Text = Resources.frmExternalUser_lblDisplayName_Text + ":";
                _resNone = global::OPUS.UI.General.Properties.Resources.ResText_None;
                _msgRetrieveFailed = global::OPUS.UI.Main.Properties.Resources.frmExternalUser_msgRetriveFailed;
                this.txtDisplayName.Text = Resources.frmExternalUser_txtDisplayName_Text;
                this.btnNextPage.Text = Resources.frmExternalUser_btnNextPage_Text;
                this.grpBoxUsers.Text = Resources.frmExternalUser_grpBoxUsers_Text;
                this.lblPage.Text = Resources.frmExternalUser_lblPage_Text;
                this.lblSubOu.Text = Resources.frmExternalUser_lblSubOu_Text;
                this.lblDomains.Text = Resources.frmExternalUser_lblDomains_Text;
                this.btnSearch.Text = Resources.frmExternalUser_btnSearch_Text;
                this.lblSurName.Text = Resources.frmExternalUser_lblSurName_Text;
                this.lblGivenName.Text = Resources.frmExternalUser_lblGivenName_Text;
                this.btnPrevPage.Text = Resources.frmExternalUser_btnPrevPage_Text;
                this.grpBoxUserInfo.Text = Resources.frmExternalUser_grpBoxUserInfo_Text;
                this.tboDesc.Text = Resources.frmExternalUser_tboDesc_Text;
                this.txtBoxEmail.Text = Resources.frmExternalUser_txtBoxEmail_Text;
                this.lblEmail.Text = Resources.frmExternalUser_lblEmail_Text;
                this.lblOU.Text = Resources.frmExternalUser_lblOU_Text;
                this.lblDescpription.Text = Resources.frmExternalUser_lblDescpription_Text;
            }
            catch (Exception exception)
            {
                // An exception is only traced. Assignments after the failing one are skipped, so
                // those controls keep their designer text and the cached strings may stay empty.
                Trace.WriteLine("Exception: " + exception.Message);
            }
        }

        #endregion

        #region UI events

        private void cboDomains_IndexChanged(object sender, EventArgs e)
        {
            this.FillCboTopOu();
        }

        private void cboTopOu_IndexChanged(object sender, EventArgs e)
        {
            this.FillCboSubOu();
        }

        private void btnSearch_Click(object sender, EventArgs e)
        {
            if (this._adSearch == null)
            {
                this._adSearch = new ADSearchCriteria();
            }

            this._adSearch.Domain = this.cboDomains.SelectedItem.ToString();
            // The sentinel becomes an empty string, so choosing "show all users" at either level
            // drops that OU filter.
            this._adSearch.TopOu = this.cboTopOu.SelectedItem.ToString() ==  "<Show all users>" ? string.Empty : this.cboTopOu.SelectedItem.ToString();
            this._adSearch.SubOu = this.cboSubOu.SelectedItem.ToString() == "<Show all users>" ? string.Empty : this.cboSubOu.SelectedItem.ToString();
            this._adSearch.GivenName = this.tboGivenName.Text;
            this._adSearch.SurName = this.tboSurName.Text;

            // A new search always starts on the first page, so the placeholder is offered again.
            this._pageIndex = 0;

            this.FillListBox();
        }

        private void lstBoxADusers_SelectedIndexChanged(object sender, EventArgs e)
        {
            MembershipUser selectedMembershipUser = this.lstBoxADusers.SelectedItem as MembershipUser;

            // The provider's Comment carries the display name and PasswordQuestion carries the
            // description. Empty or whitespace values show a placeholder instead. Clearing the
            // list can leave SelectedItem null, in which case the detail boxes are left as they are.
            if (selectedMembershipUser == null)
            {
                return;
            }

            this.txtDisplayName.Text = string.IsNullOrWhiteSpace(selectedMembershipUser.Comment) ? "<Not specified in AD>" : selectedMembershipUser.Comment;
            this.txtBoxEmail.Text = string.IsNullOrWhiteSpace(selectedMembershipUser.Email) ? "<Not specified in AD>" : selectedMembershipUser.Email;
            this.tboDesc.Text = string.IsNullOrWhiteSpace(selectedMembershipUser.PasswordQuestion) ? "<No description specified in AD>" : selectedMembershipUser.PasswordQuestion;
        }

        private void btnNextPage_Click(object sender, EventArgs e)
        {
            // No bounds check is made here. The button is clickable only while TogglePageButtons
            // has enabled it.
            this._pageIndex++;

            this.FillListBox();
        }

        private void btnPrev_Click(object sender, EventArgs e)
        {
            // Likewise, TogglePageButtons disables this button on page 0, which keeps the index
            // from going negative.
            this._pageIndex--;

            this.FillListBox();
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            try
            {
                // The dialog closes with OK only when validation passes. Otherwise it stays open
                // so the user can correct the selection.
                if (this.ErrorProvider.Validate())
                {
                    this.ErrorProvider.ClearErrors();
                    this.DialogResult = DialogResult.OK;
                    this.Close();
                }
            }
            catch (Exception exception)
            {
                // Exceptions from validation or closing go to the base form's error handling
                // instead of escaping the click handler.
                this.HandleError(exception);
            }
        }
        #endregion


        /// <summary>
        /// Creates and lays out the controls and wires the handlers: the two filter combos drive
        /// the cascade, Search and the arrow buttons call FillListBox, and the list selection fills
        /// the detail boxes. cmdOK has DialogResult None, so only cmdOK_Click closes the dialog
        /// with OK. cmdCancel is set to Cancel, so it closes the dialog directly.
        /// </summary>
        private void InitializeComponent()
        {
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.lblSearchResult = new OPUS.UI.General.OpusLabel();
            this.txtDisplayName = new OPUS.UI.General.OpusTextBox();
            this.lblDisplayName = new OPUS.UI.General.OpusLabel();
            this.lstBoxADusers = new OPUS.UI.General.OpusListBox();
            this.btnNextPage = new OPUS.UI.General.OpusButton();
            this.pnlUsers = new OPUS.UI.General.OpusPanel();
            this.grpBoxUsers = new OPUS.UI.General.OpusGroupBox();
            this.lblPage = new OPUS.UI.General.OpusLabel();
            this.lblSubOu = new OPUS.UI.General.OpusLabel();
            this.cboSubOu = new OPUS.UI.General.OpusComboBox();
            this.lblDomains = new OPUS.UI.General.OpusLabel();
            this.cboDomains = new OPUS.UI.General.OpusComboBox();
            this.btnSearch = new OPUS.UI.General.OpusButton();
            this.lblSurName = new OPUS.UI.General.OpusLabel();
            this.lblGivenName = new OPUS.UI.General.OpusLabel();
            this.tboSurName = new OPUS.UI.General.OpusTextBox();
            this.tboGivenName = new OPUS.UI.General.OpusTextBox();
            this.cboTopOu = new OPUS.UI.General.OpusComboBox();
            this.btnPrevPage = new OPUS.UI.General.OpusButton();
            this.pnlUserInfo = new OPUS.UI.General.OpusPanel();
            this.grpBoxUserInfo = new OPUS.UI.General.OpusGroupBox();
            this.tboDesc = new OPUS.UI.General.OpusTextBox();
            this.txtBoxEmail = new OPUS.UI.General.OpusTextBox();
            this.lblEmail = new OPUS.UI.General.OpusLabel();
            this.lblOU = new OPUS.UI.General.OpusLabel();
            this.lblDescpription = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.pnlUsers.SuspendLayout();
            this.grpBoxUsers.SuspendLayout();
            this.pnlUserInfo.SuspendLayout();
            this.grpBoxUserInfo.SuspendLayout();
            this.SuspendLayout();
            // 
            // errorProvider
            // 
            this.errorProvider.ValidateOnLeave = false;
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.Location = new System.Drawing.Point(492, 649);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 7;
            this.cmdCancel.Text = "&Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DialogResult = System.Windows.Forms.DialogResult.None;
            this.cmdOK.DockingControl = null;
            this.cmdOK.Location = new System.Drawing.Point(412, 649);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(75, 23);
            this.cmdOK.TabIndex = 6;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // lblSearchResult
            // 
            this.lblSearchResult.BorderColor = System.Drawing.Color.Black;
            this.lblSearchResult.BorderWidth = 1;
            this.lblSearchResult.Location = new System.Drawing.Point(31, 236);
            this.lblSearchResult.Name = "lblSearchResult";
            this.lblSearchResult.Size = new System.Drawing.Size(142, 16);
            this.lblSearchResult.TabIndex = 0;
            this.lblSearchResult.Text = "Search result:";
            // 
            // txtDisplayName
            // 
            this.errorProvider.SetAllowEmpty(this.txtDisplayName, true);
            this.txtDisplayName.BackColor = System.Drawing.SystemColors.Window;
            this.txtDisplayName.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.errorProvider.SetFieldType(this.txtDisplayName, OPUS.UI.General.FieldType.Text);
            this.txtDisplayName.Location = new System.Drawing.Point(320, 65);
            this.errorProvider.SetMaxSize(this.txtDisplayName, 0);
            this.errorProvider.SetMinSize(this.txtDisplayName, 0);
            this.txtDisplayName.Name = "txtDisplayName";
            this.txtDisplayName.ReadOnly = true;
            this.txtDisplayName.Size = new System.Drawing.Size(218, 13);
            this.txtDisplayName.TabIndex = 5;
            this.txtDisplayName.TabStop = false;
            this.txtDisplayName.Text = "<Display name>";
            // 
            // lblDisplayName
            // 
            this.lblDisplayName.BorderColor = System.Drawing.Color.Black;
            this.lblDisplayName.BorderWidth = 1;
            this.lblDisplayName.Location = new System.Drawing.Point(317, 47);
            this.lblDisplayName.Name = "lblDisplayName";
            this.lblDisplayName.Size = new System.Drawing.Size(100, 16);
            this.lblDisplayName.TabIndex = 0;
            this.lblDisplayName.Text = "Display name:";
            // 
            // lstBoxADusers
            // 
            this.lstBoxADusers.FormattingEnabled = true;
            this.lstBoxADusers.Location = new System.Drawing.Point(32, 253);
            this.lstBoxADusers.Name = "lstBoxADusers";
            this.lstBoxADusers.Size = new System.Drawing.Size(230, 355);
            this.lstBoxADusers.TabIndex = 4;
            this.lstBoxADusers.SelectedIndexChanged += new System.EventHandler(this.lstBoxADusers_SelectedIndexChanged);
            // 
            // btnNextPage
            // 
            this.btnNextPage.BackColor = System.Drawing.Color.Transparent;
            this.btnNextPage.DockingControl = null;
            this.btnNextPage.Location = new System.Drawing.Point(165, 580);
            this.btnNextPage.Name = "btnNextPage";
            this.btnNextPage.Size = new System.Drawing.Size(75, 23);
            this.btnNextPage.TabIndex = 5;
            this.btnNextPage.Text = "->";
            this.btnNextPage.UseVisualStyleBackColor = false;
            this.btnNextPage.Click += new System.EventHandler(this.btnNextPage_Click);
            // 
            // pnlUsers
            // 
            this.pnlUsers.BackColor = System.Drawing.Color.Transparent;
            this.pnlUsers.Controls.Add(this.grpBoxUsers);
            this.pnlUsers.Location = new System.Drawing.Point(19, 27);
            this.pnlUsers.Name = "pnlUsers";
            this.pnlUsers.Size = new System.Drawing.Size(256, 615);
            this.pnlUsers.TabIndex = 10;
            // 
            // grpBoxUsers
            // 
            this.grpBoxUsers.Controls.Add(this.lblPage);
            this.grpBoxUsers.Controls.Add(this.lblSubOu);
            this.grpBoxUsers.Controls.Add(this.cboSubOu);
            this.grpBoxUsers.Controls.Add(this.lblDomains);
            this.grpBoxUsers.Controls.Add(this.cboDomains);
            this.grpBoxUsers.Controls.Add(this.btnSearch);
            this.grpBoxUsers.Controls.Add(this.lblSurName);
            this.grpBoxUsers.Controls.Add(this.lblGivenName);
            this.grpBoxUsers.Controls.Add(this.tboSurName);
            this.grpBoxUsers.Controls.Add(this.tboGivenName);
            this.grpBoxUsers.Controls.Add(this.cboTopOu);
            this.grpBoxUsers.Controls.Add(this.btnPrevPage);
            this.grpBoxUsers.Controls.Add(this.btnNextPage);
            this.grpBoxUsers.Location = new System.Drawing.Point(4, 4);
            this.grpBoxUsers.Name = "grpBoxUsers";
            this.grpBoxUsers.Size = new System.Drawing.Size(249, 608);
            this.grpBoxUsers.TabIndex = 0;
            this.grpBoxUsers.TabStop = false;
            this.grpBoxUsers.Text = "Find domain users";
            // 
            // lblPage
            // 
            this.lblPage.AutoSize = true;
            this.lblPage.BorderColor = System.Drawing.Color.Black;
            this.lblPage.BorderWidth = 1;
            this.lblPage.Location = new System.Drawing.Point(89, 585);
            this.lblPage.Name = "lblPage";
            this.lblPage.Size = new System.Drawing.Size(68, 13);
            this.lblPage.TabIndex = 16;
            this.lblPage.Text = "Page 0 of 0  ";
            // 
            // lblSubOu
            // 
            this.lblSubOu.BorderColor = System.Drawing.Color.Black;
            this.lblSubOu.BorderWidth = 1;
            this.lblSubOu.Location = new System.Drawing.Point(11, 95);
            this.lblSubOu.Name = "lblSubOu";
            this.lblSubOu.Size = new System.Drawing.Size(167, 16);
            this.lblSubOu.TabIndex = 14;
            this.lblSubOu.Text = "Sub Level Organisational Unit:";
            // 
            // cboSubOu
            // 
            this.errorProvider.SetAllowEmpty(this.cboSubOu, true);
            this.cboSubOu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboSubOu, OPUS.UI.General.FieldType.Text);
            this.cboSubOu.FormattingEnabled = true;
            this.cboSubOu.IntegralHeight = false;
            this.cboSubOu.Location = new System.Drawing.Point(11, 112);
            this.errorProvider.SetMaxSize(this.cboSubOu, 0);
            this.errorProvider.SetMinSize(this.cboSubOu, 0);
            this.cboSubOu.Name = "cboSubOu";
            this.cboSubOu.Size = new System.Drawing.Size(228, 21);
            this.cboSubOu.TabIndex = 15;
            // 
            // lblDomains
            // 
            this.lblDomains.BorderColor = System.Drawing.Color.Black;
            this.lblDomains.BorderWidth = 1;
            this.lblDomains.Location = new System.Drawing.Point(12, 15);
            this.lblDomains.Name = "lblDomains";
            this.lblDomains.Size = new System.Drawing.Size(167, 16);
            this.lblDomains.TabIndex = 13;
            this.lblDomains.Text = "Domain:";
            // 
            // cboDomains
            // 
            this.errorProvider.SetAllowEmpty(this.cboDomains, true);
            this.cboDomains.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboDomains, OPUS.UI.General.FieldType.Text);
            this.cboDomains.FormattingEnabled = true;
            this.cboDomains.IntegralHeight = false;
            this.cboDomains.Location = new System.Drawing.Point(11, 32);
            this.errorProvider.SetMaxSize(this.cboDomains, 0);
            this.errorProvider.SetMinSize(this.cboDomains, 0);
            this.cboDomains.Name = "cboDomains";
            this.cboDomains.Size = new System.Drawing.Size(228, 21);
            this.cboDomains.TabIndex = 9;
            this.cboDomains.SelectedIndexChanged += new System.EventHandler(this.cboDomains_IndexChanged);
            // 
            // btnSearch
            // 
            this.btnSearch.DockingControl = null;
            this.btnSearch.Location = new System.Drawing.Point(10, 177);
            this.btnSearch.Name = "btnSearch";
            this.btnSearch.Size = new System.Drawing.Size(226, 23);
            this.btnSearch.TabIndex = 8;
            this.btnSearch.Text = "Search";
            this.btnSearch.UseVisualStyleBackColor = true;
            this.btnSearch.Click += new System.EventHandler(this.btnSearch_Click);
            // 
            // lblSurName
            // 
            this.lblSurName.AutoSize = true;
            this.lblSurName.BorderColor = System.Drawing.Color.Black;
            this.lblSurName.BorderWidth = 1;
            this.lblSurName.Location = new System.Drawing.Point(125, 135);
            this.lblSurName.Name = "lblSurName";
            this.lblSurName.Size = new System.Drawing.Size(56, 13);
            this.lblSurName.TabIndex = 7;
            this.lblSurName.Text = "Last name";
            // 
            // lblGivenName
            // 
            this.lblGivenName.AutoSize = true;
            this.lblGivenName.BorderColor = System.Drawing.Color.Black;
            this.lblGivenName.BorderWidth = 1;
            this.lblGivenName.Location = new System.Drawing.Point(12, 135);
            this.lblGivenName.Name = "lblGivenName";
            this.lblGivenName.Size = new System.Drawing.Size(55, 13);
            this.lblGivenName.TabIndex = 6;
            this.lblGivenName.Text = "First name";
            // 
            // tboSurName
            // 
            this.errorProvider.SetAllowEmpty(this.tboSurName, true);
            this.errorProvider.SetFieldType(this.tboSurName, OPUS.UI.General.FieldType.Text);
            this.tboSurName.Location = new System.Drawing.Point(124, 152);
            this.errorProvider.SetMaxSize(this.tboSurName, 0);
            this.errorProvider.SetMinSize(this.tboSurName, 0);
            this.tboSurName.Name = "tboSurName";
            this.tboSurName.Size = new System.Drawing.Size(112, 20);
            this.tboSurName.TabIndex = 3;
            // 
            // tboGivenName
            // 
            this.errorProvider.SetAllowEmpty(this.tboGivenName, true);
            this.errorProvider.SetFieldType(this.tboGivenName, OPUS.UI.General.FieldType.Text);
            this.tboGivenName.Location = new System.Drawing.Point(11, 152);
            this.errorProvider.SetMaxSize(this.tboGivenName, 0);
            this.errorProvider.SetMinSize(this.tboGivenName, 0);
            this.tboGivenName.Name = "tboGivenName";
            this.tboGivenName.Size = new System.Drawing.Size(107, 20);
            this.tboGivenName.TabIndex = 2;
            // 
            // cboTopOu
            // 
            this.errorProvider.SetAllowEmpty(this.cboTopOu, true);
            this.cboTopOu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboTopOu, OPUS.UI.General.FieldType.Text);
            this.cboTopOu.FormattingEnabled = true;
            this.cboTopOu.IntegralHeight = false;
            this.cboTopOu.Location = new System.Drawing.Point(11, 72);
            this.errorProvider.SetMaxSize(this.cboTopOu, 0);
            this.errorProvider.SetMinSize(this.cboTopOu, 0);
            this.cboTopOu.Name = "cboTopOu";
            this.cboTopOu.Size = new System.Drawing.Size(228, 21);
            this.cboTopOu.TabIndex = 1;
            this.cboTopOu.SelectedIndexChanged += new System.EventHandler(this.cboTopOu_IndexChanged);
            // 
            // btnPrevPage
            // 
            this.btnPrevPage.DockingControl = null;
            this.btnPrevPage.Location = new System.Drawing.Point(8, 580);
            this.btnPrevPage.Name = "btnPrevPage";
            this.btnPrevPage.Size = new System.Drawing.Size(75, 23);
            this.btnPrevPage.TabIndex = 0;
            this.btnPrevPage.Text = "<-";
            this.btnPrevPage.UseVisualStyleBackColor = true;
            this.btnPrevPage.Click += new System.EventHandler(this.btnPrev_Click);
            // 
            // pnlUserInfo
            // 
            this.pnlUserInfo.BackColor = System.Drawing.Color.Transparent;
            this.pnlUserInfo.Controls.Add(this.grpBoxUserInfo);
            this.pnlUserInfo.Location = new System.Drawing.Point(302, 27);
            this.pnlUserInfo.Name = "pnlUserInfo";
            this.pnlUserInfo.Size = new System.Drawing.Size(256, 225);
            this.pnlUserInfo.TabIndex = 11;
            // 
            // grpBoxUserInfo
            // 
            this.grpBoxUserInfo.Controls.Add(this.tboDesc);
            this.grpBoxUserInfo.Controls.Add(this.txtBoxEmail);
            this.grpBoxUserInfo.Controls.Add(this.lblEmail);
            this.grpBoxUserInfo.Location = new System.Drawing.Point(4, 4);
            this.grpBoxUserInfo.Name = "grpBoxUserInfo";
            this.grpBoxUserInfo.Size = new System.Drawing.Size(249, 221);
            this.grpBoxUserInfo.TabIndex = 0;
            this.grpBoxUserInfo.TabStop = false;
            this.grpBoxUserInfo.Text = "User Account Information";
            // 
            // tboDesc
            // 
            this.errorProvider.SetAllowEmpty(this.tboDesc, true);
            this.tboDesc.BackColor = System.Drawing.SystemColors.Window;
            this.errorProvider.SetFieldType(this.tboDesc, OPUS.UI.General.FieldType.Text);
            this.tboDesc.Location = new System.Drawing.Point(14, 104);
            this.errorProvider.SetMaxSize(this.tboDesc, 0);
            this.errorProvider.SetMinSize(this.tboDesc, 0);
            this.tboDesc.Multiline = true;
            this.tboDesc.Name = "tboDesc";
            this.tboDesc.ReadOnly = true;
            this.tboDesc.Size = new System.Drawing.Size(218, 101);
            this.tboDesc.TabIndex = 0;
            this.tboDesc.TabStop = false;
            this.tboDesc.Text = "<Description>";
            // 
            // txtBoxEmail
            // 
            this.errorProvider.SetAllowEmpty(this.txtBoxEmail, true);
            this.txtBoxEmail.BackColor = System.Drawing.SystemColors.Window;
            this.txtBoxEmail.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.errorProvider.SetFieldType(this.txtBoxEmail, OPUS.UI.General.FieldType.Text);
            this.txtBoxEmail.Location = new System.Drawing.Point(14, 69);
            this.errorProvider.SetMaxSize(this.txtBoxEmail, 0);
            this.errorProvider.SetMinSize(this.txtBoxEmail, 0);
            this.txtBoxEmail.Name = "txtBoxEmail";
            this.txtBoxEmail.ReadOnly = true;
            this.txtBoxEmail.Size = new System.Drawing.Size(218, 13);
            this.txtBoxEmail.TabIndex = 0;
            this.txtBoxEmail.TabStop = false;
            this.txtBoxEmail.Text = "<Email>";
            // 
            // lblEmail
            // 
            this.lblEmail.BorderColor = System.Drawing.Color.Black;
            this.lblEmail.BorderWidth = 1;
            this.lblEmail.Location = new System.Drawing.Point(13, 51);
            this.lblEmail.Name = "lblEmail";
            this.lblEmail.Size = new System.Drawing.Size(100, 16);
            this.lblEmail.TabIndex = 0;
            this.lblEmail.Text = "Email:";
            // 
            // lblOU
            // 
            this.lblOU.BorderColor = System.Drawing.Color.Black;
            this.lblOU.BorderWidth = 1;
            this.lblOU.Location = new System.Drawing.Point(34, 86);
            this.lblOU.Name = "lblOU";
            this.lblOU.Size = new System.Drawing.Size(167, 16);
            this.lblOU.TabIndex = 0;
            this.lblOU.Text = "Top Level Organisational Unit:";
            // 
            // lblDescpription
            // 
            this.lblDescpription.BorderColor = System.Drawing.Color.Black;
            this.lblDescpription.BorderWidth = 1;
            this.lblDescpription.Location = new System.Drawing.Point(319, 118);
            this.lblDescpription.Name = "lblDescpription";
            this.lblDescpription.Size = new System.Drawing.Size(100, 16);
            this.lblDescpription.TabIndex = 12;
            this.lblDescpription.Text = "Description:";
            // 
            // frmExternalUser
            // 
            this.AcceptButton = this.cmdOK;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(587, 681);
            this.ControlBox = false;
            this.Controls.Add(this.lblDescpription);
            this.Controls.Add(this.lblOU);
            this.Controls.Add(this.lstBoxADusers);
            this.Controls.Add(this.txtDisplayName);
            this.Controls.Add(this.lblDisplayName);
            this.Controls.Add(this.lblSearchResult);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.pnlUsers);
            this.Controls.Add(this.pnlUserInfo);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Name = "frmExternalUser";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "External User";
            this.Load += new System.EventHandler(this.frmExternalUser_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.pnlUsers.ResumeLayout(false);
            this.grpBoxUsers.ResumeLayout(false);
            this.grpBoxUsers.PerformLayout();
            this.pnlUserInfo.ResumeLayout(false);
            this.grpBoxUserInfo.ResumeLayout(false);
            this.grpBoxUserInfo.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
