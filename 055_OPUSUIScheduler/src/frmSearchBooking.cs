/*
 * Collects the criteria for a free-time search (a duration in minutes, a pride string, employee
 * IDs and resource IDs) and passes them to the Search event handler as an
 * OpusSearchBookingEventArgs. The constructor fills the employee and resource lists from the
 * planner's resources and two web-service and control-filler datasets. It works in one of two
 * modes: a new search when the booking argument is null, or a search for an existing booking whose
 * duration and pride are taken from that booking. Every search button first reconciles the pride
 * with the duration (CorrectPride), then expands it to 5-minute characters (Make5MinPride), then
 * builds comma-separated ID strings with GetEmployees and GetResources and raises Search; a true
 * result collapses the form to a compact bar. Changing the employee or resource choices clears the
 * planner's shared dsSearchAppmt, and the pride5 flag records whether txtPride already holds one
 * character per 5 minutes.
 */
namespace OPUS.UI.Scheduler
{
    using System;
    using System.Data;
    using System.Linq;
    using System.Windows.Forms;

    using OPUS.Data.Main;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI.General;

    /// <summary>
    ///     The frm search booking.
    /// </summary>
    public partial class frmSearchBooking : frmBase
    {
        #region Static Fields

        /// <summary>
        ///     The booking search searched.
        /// </summary>
        public delegate bool OpusBookSearchedTimeDelegate(object sender);

        #endregion

        #region Events

        /// <summary>
        /// The book searched time.
        /// </summary>
        public event OpusBookSearchedTimeDelegate BookSearchedTime;

        /// <summary>
        /// Search event.
        /// </summary>
        public event UIScheduler.OpusSearchBookingEventHandler Search;

        #endregion

        #region Fields

        /// <summary>
        /// The _search booking.
        /// </summary>
        private Booking _searchBooking;

        /// <summary>
        /// The _obj UI.
        /// </summary>
        private UIScheduler _objUI;

        #endregion

        #region Constructors and Destructors

        /// <summary>
        /// Initializes a new instance of the <see cref="frmSearchBooking"/> class.
        /// </summary>
        /// <param name="obj">
        /// The obj.
        /// </param>
        /// <param name="searchBooking">
        /// The search booking.
        /// </param>
        public frmSearchBooking(UIScheduler obj, Booking searchBooking)
        {
            // The current cursor is saved so the finally block can restore it even when loading
            // throws.
            Cursor OldCursor = Cursor.Current;

            Cursor.Current = Cursors.WaitCursor;

            try
            {
                // Both fields are set before any control work, because IniCboMinutes and the mode
                // checks below read _objUI and _searchBooking.
                this._objUI = obj;
                this._searchBooking = searchBooking;
                // Controls must exist before Translate and IniCboMinutes touch them. Setting
                // cboMinutes' items here already raises SelectedIndexChanged, but txtPride is
                // still empty at that point, so CorrectPride changes nothing.
                this.InitializeComponent();
                this.Translate();
                this.IniCboMinutes();

                // The singleton supplies the scheduler web service, the control-filler employee
                // table, and later the active employee and business.
                OpusGlobal global = OpusGlobal.Instance();

                // Hvis kun giver - i bookingmode, gør det kun muligt at søge på giver har valgt og resurser på samme klinik.
                // Skal ellers ikke ændres.
                if (this._objUI.groupSettings[PlannerSettings.BookingModeProvider].ValueToBool())
                {
                    // In provider booking mode the choose-employee radio is checked invisibly, so
                    // GetEmployees reads the checked list items. The business checkbox is cleared,
                    // so searches send an empty business ID. The resource group is hidden, because
                    // GetResources then returns every listed resource.
                    this.opChooseEmployee.Checked = true;
                    this.opChooseEmployee.Visible = false;
                    this.opActiveEmployee.Visible = false;
                    this.chkActiveBusiness.Visible = false;
                    this.chkActiveBusiness.Checked = false;
                    this.ctrlEmployees.Visible = true;
                    this.ctrlEmployees.Enabled = true;
                    this.opusGroupBox1.Visible = false;
                }
                else
                {
                    // Outside provider mode, GetEmployees returns only the active employee's ID.
                    // The employee list stays hidden, and the business checkbox keeps its designer
                    // default of checked.
                    this.opActiveEmployee.Checked = true;
                    this.opChooseEmployee.Visible = false;
                    this.opActiveEmployee.Visible = false;
                    this.chkActiveBusiness.Visible = true;
                    this.ctrlEmployees.Visible = false;
                }

                // With no planner resources both lists stay empty, so GetResources yields an empty
                // string and a checked-list GetEmployees does too.
                if (this._objUI.resources != null)
                {
                    // One call fetches all employee-resource links; each resource's rows are
                    // filtered out of this set below rather than fetched separately.
                    DataSet dsEmployeeResource = global.SchedulerWebService.GetEmployeeResourceList();
                    // Shared across all resources, so the booking's responsible employee is added
                    // at most once even when linked to several resources.
                    bool searchedFound = false;

                    foreach (Resource resource in this._objUI.resources.AllValues)
                    {
                        // Virtual resources are neither listed nor used to gather employees.
                        if (!resource.Virtual)
                        {
                            this.ctrlResources.Items.Add(new CboItemOpus(resource.ID, resource.Name));

                            // The filter is built from the numeric resource ID; the rows returned
                            // are the employees linked to this resource.
                            DataRow[] empRows = dsEmployeeResource.Tables["EmployeeResourceList"].Select(string.Format("Resource_ID = {0}", resource.ID));

                            // For a new search, every active employee linked to any non-virtual
                            // resource is gathered.
                            if (this._searchBooking == null)
                            {
                                foreach (DataRow row in empRows)
                                {
                                    int empID = (int)row["Employee_ID"];

                                    // An employee is listed only if its ID has a row in the
                                    // control-filler Employee table with Active = 1; unknown or
                                    // inactive IDs are skipped.
                                    DataRow[] empArr = global.DSControlFiller.Employee.Select(string.Format("ActorID = {0} and Active = 1", empID));

                                    if (empArr.Length > 0)
                                    {
                                        var emp = (DSControlFiller.EmployeeRow)empArr[0];

                                        var toAdd = new CboItemOpus(emp.ActorID, emp.DisplayedName);
                                        bool found = false;

                                        // A linear scan over the list prevents duplicates when one
                                        // employee is linked to several resources.
                                        foreach (var currentObj in this.ctrlEmployees.Items)
                                        {
                                            if (((CboItemOpus)currentObj).ID == toAdd.ID)
                                            {
                                                found = true;
                                                break;
                                            }
                                        }

                                        if (!found)
                                        {
                                            this.ctrlEmployees.Items.Add(toAdd);

                                            // In provider mode each newly added employee starts
                                            // checked, so by default the search covers all of
                                            // them.
                                            if (this._objUI.groupSettings[PlannerSettings.BookingModeProvider].ValueToBool())
                                            {
                                                this.ctrlEmployees.SetItemChecked(this.ctrlEmployees.Items.Count - 1, true);
                                            }
                                        }
                                    }
                                }
                            }
                            else
                            {
                                // For an existing booking, only the booking's responsible employee
                                // is listed, and checked. That happens only if the employee is
                                // linked to a non-virtual resource and is active; otherwise the
                                // list stays empty.
                                foreach (DataRow row in empRows)
                                {
                                    int empID = (int)row["Employee_ID"];

                                    if (empID == this._searchBooking.RespEmployeeID && !searchedFound)
                                    {
                                        DataRow[] empArr = global.DSControlFiller.Employee.Select(string.Format("ActorID = {0} and Active = 1", empID));

                                        if (empArr.Length > 0)
                                        {
                                            var emp = (DSControlFiller.EmployeeRow)empArr[0];

                                            var toAdd = new CboItemOpus(emp.ActorID, emp.DisplayedName);
                                            searchedFound = true;

                                            this.ctrlEmployees.Items.Add(toAdd);
                                            this.ctrlEmployees.SetItemChecked(this.ctrlEmployees.Items.Count - 1, true);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                // Binding members and sorting are applied after the items are added; Sorted
                // reorders them alphabetically by display text.
                this.ctrlResources.DisplayMember = "DisplayedName";
                this.ctrlResources.ValueMember = "ID";

                this.ctrlResources.Sorted = true;

                // Employee sorting is only needed for a new search, since booking mode lists at
                // most one employee. Booking mode instead rebuilds the pride from the booking's
                // periods.
                if (this._searchBooking == null)
                {
                    this.ctrlEmployees.DisplayMember = "DisplayedName";
                    this.ctrlEmployees.ValueMember = "ID";

                    this.ctrlEmployees.Sorted = true;
                }
                else
                {
                    this.SetPrideText();
                }

                // These labels show the step used by the Ten buttons, 5 × timeUnit. For example, a
                // timeUnit of 2 gives "10 >" and "< 10", and that same 10 is sent with those
                // searches.
                this.cmdSearchFreeNextTen.Text = 5 * (byte)this._objUI.timeUnit + " >";
                this.cmdSearchFreePrevTen.Text = "< " + (5 * (byte)this._objUI.timeUnit);
            }
            catch (Exception ex)
            {
                // Errors go to the base form's handler, and the form stays open with whatever was
                // filled before the exception.
                this.HandleError(ex);
            }
            finally
            {
                Cursor.Current = OldCursor;
            }
        }

        #endregion

        #region Public Methods and Operators

        /// <summary>
        ///  The translate.
        /// </summary>
        public override void Translate()
        {
            // Called from the constructor after InitializeComponent, so these resource strings
            // replace the designer's default texts.
            this.Text = Properties.Resources.frmSearchBooking_Text;
            this.opActiveEmployee.Text = Properties.Resources.frmSearchBooking_opActiveEmployee_Text;
            this.opChooseEmployee.Text = Properties.Resources.frmSearchBooking_opChooseEmployee_Text;
            this.opusGroupBox1.Text = Properties.Resources.frmSearchBooking_opusGroupBox1_Text;
            this.optAllResources.Text = Properties.Resources.frmSearchBooking_optAllResources_Text;
            this.optChooseResources.Text = Properties.Resources.frmSearchBooking_optChooseResources_Text;
            this.lblPride.Text = Properties.Resources.frmSearchBooking_ResText_Pride;
            this.cmdClose.Text = General.Properties.Resources.cmdClose_Text;
            this.cmdBook.Text = Properties.Resources.frmSearchBooking_cmdBook_Text;
            this.optResourceActive.Text = Properties.Resources.frmSearchBooking_optResourcesActive_Text;
            this.chkActiveBusiness.Text = Properties.Resources.frmSearchBookingActiveBusiness;
        }

        #endregion

        #region Methods

        /// <summary>
        /// The init search mode.
        /// </summary>
        private void InitSearchMode()
        {
            // Collapsing Panel1 hides every criterion and leaves only the button bar at an
            // 80-pixel height. Book becomes visible so a found time can be booked. Nothing in this
            // form restores the full layout.
            this.cmdBook.Visible = true;
            this.splitContainer1.Panel1Collapsed = true;
            this.Height = 80;
            this.Opacity = 0.95;
            this.FormBorderStyle = FormBorderStyle.FixedToolWindow;
        }

        /// <summary>
        /// Gets the employees.
        /// </summary>
        /// <returns>
        /// The <see cref="string"/>.
        /// </returns>
        private string GetEmployees()
        {
            // Returns IDs joined by ", ", for example "12, 40". When choosing is active but
            // nothing is checked, the result is an empty string.
            string employees = string.Empty;

            if (this.opChooseEmployee.Checked)
            {
                // Only checked items count, and their order is the list's sorted display order.
                for (int i = 0; i <= this.ctrlEmployees.Items.Count - 1; i++)
                {
                    if (this.ctrlEmployees.GetItemChecked(i))
                    {
                        var obj = (CboItemOpus)this.ctrlEmployees.Items[i];

                        if (employees.Length == 0)
                        {
                            employees = obj.ID.ToString();
                        }
                        else
                        {
                            employees = employees + ", " + obj.ID;
                        }
                    }
                }
            }
            else
            {
                // With the active-employee option, the list is ignored and the single active
                // employee's ID is returned.
                employees = OpusGlobal.Instance().ActiveEmployee.ActorID.ToString();
            }

            return employees;
        }

        /// <summary>
        /// Gets the resources.
        /// </summary>
        /// <returns>
        /// The <see cref="string"/>.
        /// </returns>
        private string GetResources()
        {
            // The cases are checked in priority order: provider booking mode overrides both radio
            // buttons, then active-provider resources, then chosen resources, and finally all
            // listed resources.
            string resources = string.Empty;

            if (this._objUI.groupSettings[PlannerSettings.BookingModeProvider].ValueToBool())
            {
                // In provider mode every listed resource is sent whatever its check state, since
                // the resource group is hidden in that mode.
                for (int i = 0; i <= this.ctrlResources.Items.Count - 1; i++)
                {
                    var obj = (CboItemOpus)this.ctrlResources.Items[i];

                    if (resources.Length == 0)
                    {
                        resources = obj.ID.ToString();
                    }
                    else
                    {
                        resources = resources + ", " + obj.ID;
                    }
                }
            }
            else if (this.optResourceActive.Checked)
            {
                DataSet ds;
                // The active employee's resources come straight from the web service, so they are
                // not filtered against the resources listed in this form.
                ds = OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceByEmployeeID(OpusGlobal.Instance().ActiveEmployee.ActorID);

                foreach (DataRow row in ds.Tables["lnkEmployeeResource"].Rows)
                {
                    if (resources.Length == 0)
                    {
                        resources = row["Resource_ID"].ToString();
                    }
                    else
                    {
                        resources = resources + ", " + row["Resource_ID"];
                    }
                }
            }
            else if (this.optChooseResources.Checked)
            {
                // Only checked resources are sent; with none checked the string is empty.
                for (int i = 0; i <= this.ctrlResources.Items.Count - 1; i++)
                {
                    if (this.ctrlResources.GetItemChecked(i))
                    {
                        var obj = (CboItemOpus)this.ctrlResources.Items[i];

                        if (resources.Length == 0)
                        {
                            resources = obj.ID.ToString();
                        }
                        else
                        {
                            resources = resources + ", " + obj.ID;
                        }
                    }
                }
            }
            else
            {
                // This is reached when neither the active nor the choose radio is checked (for
                // example when optAllResources is selected), and it sends every listed resource.
                for (int i = 0; i <= this.ctrlResources.Items.Count - 1; i++)
                {
                    var obj = (CboItemOpus)this.ctrlResources.Items[i];

                    if (resources.Length == 0)
                    {
                        resources = obj.ID.ToString();
                    }
                    else
                    {
                        resources = resources + ", " + obj.ID;
                    }
                }
            }

            return resources;
        }

        /// <summary>
        /// The ini cbo minutes.
        /// </summary>
        private void IniCboMinutes()
        {
            // A new search offers 5 to 240 minutes in steps of 5, which is 48 string items, and
            // preselects "30". Because SelectedItem matches the string item, SelectedIndexChanged
            // fires and relabels the minute buttons.
            if (this._searchBooking == null)
            {
                this.cboMinutes.Items.Clear();

                for (int i = 5; i <= 240; i = i + 5)
                {
                    this.cboMinutes.Items.Add(i.ToString());
                }

                this.cboMinutes.SelectedItem = "30";
            }
            else
            {
                // For an existing booking the only choice is the booking's own duration, so
                // UpdateMinutes can match nothing else.
                this.cboMinutes.Items.Clear();
                this.cboMinutes.Items.Add(this._searchBooking.Duration.ToString());
                this.cboMinutes.SelectedItem = this._searchBooking.Duration.ToString();
            }
        }

        /// <summary>
        /// On opChooseEmployee_Click
        /// Description: When employees are to be chosen manually as opposed to from the employees of the
        /// selected resources
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void opChooseEmployee_Click(object sender, EventArgs e)
        {
            // Enabling the list lets the user check providers, and GetEmployees now reads those
            // checks.
            this.ctrlEmployees.Enabled = true;
            this._objUI.dsSearchAppmt = null;
        }

        /// <summary>
        /// On opActiveEmployee_Click
        /// Description: When employees come from the employees of the selected resources as opposed to them
        /// being chosen manually
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void opActiveEmployee_Click(object sender, EventArgs e)
        {
            // The list is disabled because GetEmployees now ignores it and returns the active
            // employee.
            this.ctrlEmployees.Enabled = false;
            this._objUI.dsSearchAppmt = null;
        }

        /// <summary>
        /// On ctrlEmployees_Click
        /// Description: To make sure new search is performed after employeed have been changed
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void ctrlEmployees_Click(object sender, EventArgs e)
        {
            // Any click on the list clears the shared search dataset, even if no check state
            // actually changed.
            this._objUI.dsSearchAppmt = null;
        }

        /// <summary>
        /// On cboMinutes_SelectedIndexChanged
        /// Description: Change the text of the set buttons which have minutes in name and correct the pride
        /// line according to new duration
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void cboMinutes_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The selected minutes also serve as the step sent by cmdSearchFreeNext and
            // cmdSearchFreePrev, so the labels show that step.
            this.cmdSearchFreeNext.Text = "> " + this.cboMinutes.SelectedItem;
            this.cmdSearchFreePrev.Text = "< " + this.cboMinutes.SelectedItem;

            // true makes CorrectPride ask before it changes the pride to fit the new duration.
            this.CorrectPride(true);
        }

        /// <summary>
        /// Correct pride.
        /// </summary>
        /// <param name="message">
        /// The message.
        /// </param>
        private void CorrectPride(bool message)
        {
            // Each pride character covers teller minutes: 5 once pride5 is set, otherwise 5 ×
            // timeUnit. For example, with pride5 set, "///" covers 15 minutes; choosing 30 pads it
            // to 30/5 = 6 characters with '/', and choosing 10 cuts it to 2. An empty pride is
            // left alone, and integer division drops any remainder minutes.
            if (this.txtPride.TextLength != 0)
            {
                // Merge pride to 5 minute if not already
                int teller = 5;

                if (!this.pride5)
                {
                    teller = (byte)this._objUI.timeUnit * 5;
                }

                if (Convert.ToInt32(this.cboMinutes.SelectedItem) > this.txtPride.TextLength * teller)
                {
                    // Defaults to Cancel so that a prompted change only happens on Yes; the search
                    // buttons pass false and get the change without a prompt.
                    DialogResult answer = DialogResult.Cancel;

                    if (message)
                    {
                        answer = UserMessage.ShowQuestion(this, Properties.Resources.ResText_IncreasedDuration + "\n" + Properties.Resources.ResText_IncreasedDurationAdd);
                    }

                    if (!message || answer == DialogResult.Yes)
                    {
                        // PadRight fills the extra slots with '/', and its target length is the
                        // duration divided by teller.
                        this.txtPride.Text = this.txtPride.Text.PadRight(Convert.ToInt32(this.cboMinutes.SelectedItem) / teller, '/');
                    }
                }
                else if (Convert.ToInt32(this.cboMinutes.SelectedItem) < this.txtPride.TextLength * teller)
                {
                    DialogResult answer = DialogResult.Cancel;

                    if (message)
                    {
                        answer = UserMessage.ShowQuestion(this, Properties.Resources.ResText_DecreasedDuration + "\n" + Properties.Resources.ResText_IncreasedDurationAdd);
                    }

                    if (!message || answer == DialogResult.Yes)
                    {
                        // Substring keeps only the leading characters that fit the shorter
                        // duration.
                        this.txtPride.Text = this.txtPride.Text.Substring(0, Convert.ToInt32(this.cboMinutes.SelectedItem) / teller);
                    }
                }
            }
        }

        /// <summary>
        /// The make 5 min pride.
        /// </summary>
        private void Make5MinPride()
        {
            // Repeats each character timeUnit times so that every character stands for 5 minutes.
            // For example, with timeUnit 3, "/." becomes "///...". Setting pride5 afterwards makes
            // the expansion happen only once, and it must run after CorrectPride so the trimming
            // uses the unexpanded unit.
            if (!this.pride5)
            {
                string newPride = string.Empty;
                int count = (byte)this._objUI.timeUnit;

                foreach (char pride1 in this.txtPride.Text.ToCharArray())
                {
                    for (int i = 0; i < count; i++)
                    {
                        newPride += pride1;
                    }
                }

                this.txtPride.Text = newPride;
                this.pride5 = true;
            }
        }

        /// <summary>
        /// On opAllResources_Click
        /// Description: When resources are to come from all resources as opposed to the selected resources.
        /// This is a temporary solution to the situation where no resources are selected thus abling to run
        /// search in entire planner and indifferent to which resources are hold i potential search data.
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void optAllResources_Click(object sender, EventArgs e)
        {
            // The list is disabled because GetResources' fallback sends every listed resource
            // regardless of checks.
            this.ctrlResources.Enabled = false;
            this._objUI.dsSearchAppmt = null;
        }

        /// <summary>
        /// On optChooseResources_Click
        /// Description: When resources are to be chosen manually as opposed to include all resources
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void optChooseResources_Click(object sender, EventArgs e)
        {
            // Enabling the list makes its checked items the resources that GetResources sends.
            this.ctrlResources.Enabled = true;
            this._objUI.dsSearchAppmt = null;
        }

        /// <summary>
        /// On ctrlResources_Click
        /// Description: To make sure new search is performed after resources have been changed
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void ctrlResources_Click(object sender, EventArgs e)
        {
            // Any click clears the shared dataset, even one that leaves the checks unchanged.
            this._objUI.dsSearchAppmt = null;
        }

        /// <summary>
        /// On txtPride_Leave
        /// Description: When user has no selected minutes from selector but typed them in after having
        /// changed pride this will occur
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void txtPride_Leave(object sender, EventArgs e)
        {
            // This works in the opposite direction to CorrectPride: after asking, the duration is
            // set to fit the pride. For example, with pride5 set, an 8-character pride proposes
            // "40". The proposed value is only selected if it matches one of cboMinutes' string
            // items.
            int teller = 5;

            if (!this.pride5)
            {
                teller = (byte)this._objUI.timeUnit * 5;
            }

            if (this.txtPride.TextLength != 0)
            {
                if (Convert.ToInt32(this.cboMinutes.SelectedItem) < this.txtPride.TextLength * teller)
                {
                    if (UserMessage.ShowQuestion(this, Properties.Resources.ResText_IncreasedDuration + "\n" + Properties.Resources.ResText_IncreasedDurationAdd) == DialogResult.Yes)
                    {
                        this.cboMinutes.SelectedItem = Convert.ToString(this.txtPride.TextLength * teller);
                    }
                }
                else if (Convert.ToInt32(this.cboMinutes.SelectedItem) > this.txtPride.TextLength * teller)
                {
                    if (UserMessage.ShowQuestion(this, Properties.Resources.ResText_DecreasedDuration + "\n" + Properties.Resources.ResText_IncreasedDurationAdd) == DialogResult.Yes)
                    {
                        this.cboMinutes.SelectedItem = Convert.ToString(this.txtPride.TextLength * teller);
                    }
                }
            }
        }

        /// <summary>
        /// On cmdBook_Click
        /// Description: Triggering show bookingform on selected resource, employee and time
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void cmdBook_Click(object sender, EventArgs e)
        {
            // Nothing happens without a subscriber. The form closes only when the handler returns
            // true, and otherwise stays open for another search.
            if (this.BookSearchedTime != null)
            {
                if (this.BookSearchedTime(this))
                {
                    this.Close();
                }
            }
        }

        /// <summary>
        /// The set pride text.
        /// </summary>
        private void SetPrideText()
        {
            // Rebuilds the pride from the booking's periods at one character per 5 minutes, which
            // is why pride5 is set here. The interval used below is always 5, whatever timeUnit
            // is.
            string newPride = string.Empty;
            string tempPride = string.Empty;
            bool add = false;

            int interval = 5 * (byte)this._objUI.timeUnit;

            this.pride5 = true;
            interval = 5;

            // Holds Duration/5 + 1 slots, and only the first Duration/5 are joined. For example, a
            // 30-minute booking gets 7 slots and uses 6.
            var oldPride = new object[this._searchBooking.Duration / interval + 1, 1];

            foreach (Period per in this._searchBooking.Periods)
            {
                add = false;

                // Only these five pride kinds produce a character; periods of any other kind leave
                // their slots empty.
                switch (per.Pride)
                {
                    case ePride.Dentist:
                        tempPride = "/";
                        add = true;
                        break;

                    case ePride.Free1:
                        tempPride = ".";
                        add = true;
                        break;

                    case ePride.Free2:
                        tempPride = "+";
                        add = true;
                        break;

                    case ePride.Provider1:
                        tempPride = "*";
                        add = true;
                        break;

                    case ePride.Provider2:
                        tempPride = "?";
                        add = true;
                        break;
                }

                if (add)
                {
                    // Period offsets from the booking start are converted to slot indexes. For
                    // example, a booking starting 9:00 with a Free1 period from 9:10 to 9:20 fills
                    // slots 2 and 3 with '.'.
                    int first = (per.StartTime.ToMinutes - this._searchBooking.StartTime.ToMinutes) / interval;
                    int last = (per.EndTime.ToMinutes - this._searchBooking.StartTime.ToMinutes) / interval - 1;

                    // Clamps a period that runs past the booking's end to the last used slot.
                    if (last >= oldPride.GetUpperBound(0))
                    {
                        last = oldPride.GetUpperBound(0) - 1;
                    }

                    for (int i = first; i <= last; i++)
                    {
                        oldPride[i, 0] = tempPride;
                    }
                }
            }

            // Slots never filled hold null and add nothing when concatenated, so the text can be
            // shorter than Duration/5 characters.
            for (int i = 0; i < oldPride.GetUpperBound(0); i++)
            {
                newPride += oldPride[i, 0];
            }

            this.txtPride.Text = newPride;
        }

        /// <summary>
        /// Switches to search mode when the form is opened for an existing booking.
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void frmSearchBooking_Load(object sender, EventArgs e)
        {
            // An existing booking opens directly in the compact layout, showing only the search
            // buttons and Book.
            if (this._searchBooking != null)
            {
                this.InitSearchMode();
            }
        }

        /// <summary>
        /// The cmd search day prev_ click.
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void cmdSearchDayPrev_Click(object sender, EventArgs e)
        {
            try
            {
                // The pride is fitted to the duration silently and then expanded to 5-minute
                // characters before it is sent.
                this.CorrectPride(false);
                this.Make5MinPride();
                bool newAppmt = false;

                // When checked, the active business's ID is sent as the last argument; otherwise
                // an empty string is sent.
                if (this.chkActiveBusiness.Checked)
                {
                    // Search is raised without a subscriber check, so a handler must be attached
                    // first; without one the call throws and HandleError receives the exception.
                    // This button sends int.MaxValue as its step value.
                    if (this.Search(
                        sender, 
                        new OpusSearchBookingEventArgs(
                            null, 
                            (byte)eSearch.Day, 
                            Convert.ToInt32(this.cboMinutes.SelectedItem), 
                            this.GetEmployees(), 
                            this.GetResources(), 
                            this.txtPride.Text, 
                            int.MaxValue, 
                            0, 
                            newAppmt, 
                            0, 
                            null, 
                            false, 
                            OpusGlobal.Instance().ActiveBusiness.ActorID.ToString())))
                    {
                        // A true result from the handler switches to the compact layout.
                        this.InitSearchMode();
                    }
                }
                else if (this.Search(
                    sender, 
                    new OpusSearchBookingEventArgs(
                        null, 
                        0, 
                        Convert.ToInt32(this.cboMinutes.SelectedItem), 
                        this.GetEmployees(), 
                        this.GetResources(), 
                        this.txtPride.Text, 
                        int.MaxValue, 
                        0, 
                        newAppmt, 
                        0, 
                        null, 
                        false, 
                        string.Empty)))
                {
                    this.InitSearchMode();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// The cmd search day next_ click.
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void cmdSearchDayNext_Click(object sender, EventArgs e)
        {
            try
            {
                // Same sequence as the previous-day search, but it sends eSearch.NextDay in both
                // branches.
                this.CorrectPride(false);
                this.Make5MinPride();
                bool newAppmt = false;

                if (this.chkActiveBusiness.Checked)
                {
                    if (this.Search(
                        sender, 
                        new OpusSearchBookingEventArgs(
                            null, 
                            (byte)eSearch.NextDay, 
                            Convert.ToInt32(this.cboMinutes.SelectedItem), 
                            this.GetEmployees(), 
                            this.GetResources(), 
                            this.txtPride.Text, 
                            int.MaxValue, 
                            0, 
                            newAppmt, 
                            0, 
                            null, 
                            false, 
                            OpusGlobal.Instance().ActiveBusiness.ActorID.ToString())))
                    {
                        this.InitSearchMode();
                    }
                }
                else if (this.Search(
                    sender, 
                    new OpusSearchBookingEventArgs(
                        null, 
                        (byte)eSearch.NextDay, 
                        Convert.ToInt32(this.cboMinutes.SelectedItem), 
                        this.GetEmployees(), 
                        this.GetResources(), 
                        this.txtPride.Text, 
                        int.MaxValue, 
                        0, 
                        newAppmt, 
                        0, 
                        null, 
                        false, 
                        string.Empty)))
                {
                    this.InitSearchMode();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// The cmd search free next ten_ click.
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void cmdSearchFreeNextTen_Click(object sender, EventArgs e)
        {
            try
            {
                // Sends 5 × timeUnit as the step, matching this button's label, together with
                // eSearch.NextDay.
                this.CorrectPride(false);
                this.Make5MinPride();
                bool newAppmt = false;

                if (this.chkActiveBusiness.Checked)
                {
                    if (
                        this.Search(
                            sender,
                            new OpusSearchBookingEventArgs(
                                null,
                                (byte)eSearch.NextDay,
                                Convert.ToInt32(this.cboMinutes.SelectedItem),
                                this.GetEmployees(),
                                this.GetResources(),
                                this.txtPride.Text,
                                5 * (byte)this._objUI.timeUnit,
                                0,
                                newAppmt,
                                0,
                                null,
                                false,
                                OpusGlobal.Instance().ActiveBusiness.ActorID.ToString())))
                    {
                        this.InitSearchMode();
                    }
                }
                else if (this.Search(
                    sender, 
                    new OpusSearchBookingEventArgs(
                        null, 
                        (byte)eSearch.NextDay, 
                        Convert.ToInt32(this.cboMinutes.SelectedItem), 
                        this.GetEmployees(), 
                        this.GetResources(), 
                        this.txtPride.Text, 
                        5 * (byte)this._objUI.timeUnit, 
                        0, 
                        newAppmt, 
                        0, 
                        null, 
                        false, 
                        string.Empty)))
                {
                    this.InitSearchMode();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// The cmd search free prev ten_ click.
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void cmdSearchFreePrevTen_Click(object sender, EventArgs e)
        {
            try
            {
                // Sends the 5 × timeUnit step with eSearch.Day when the business filter is on, and
                // with 0 as the search kind when it is off.
                this.CorrectPride(false);
                this.Make5MinPride();
                bool newAppmt = false;

                if (this.chkActiveBusiness.Checked)
                {
                    if (
                        this.Search(
                            sender,
                            new OpusSearchBookingEventArgs(
                                null,
                                (byte)eSearch.Day,
                                Convert.ToInt32(this.cboMinutes.SelectedItem),
                                this.GetEmployees(),
                                this.GetResources(),
                                this.txtPride.Text,
                                5 * (byte)this._objUI.timeUnit,
                                0,
                                newAppmt,
                                0,
                                null,
                                false,
                                OpusGlobal.Instance().ActiveBusiness.ActorID.ToString())))
                    {
                        this.InitSearchMode();
                    }
                }
                else if (this.Search(
                    sender, 
                    new OpusSearchBookingEventArgs(
                        null, 
                        0, 
                        Convert.ToInt32(this.cboMinutes.SelectedItem), 
                        this.GetEmployees(), 
                        this.GetResources(), 
                        this.txtPride.Text, 
                        5 * (byte)this._objUI.timeUnit, 
                        0, 
                        newAppmt, 
                        0, 
                        null, 
                        false, 
                        string.Empty)))
                {
                    this.InitSearchMode();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// The cmd search free next_ click.
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void cmdSearchFreeNext_Click(object sender, EventArgs e)
        {
            try
            {
                // Sends the selected minutes as the step, the same number shown on this button,
                // with eSearch.NextDay.
                this.CorrectPride(false);
                this.Make5MinPride();
                bool newAppmt = false;

                if (this.chkActiveBusiness.Checked)
                {
                    if (
                        this.Search(
                            sender,
                            new OpusSearchBookingEventArgs(
                                null,
                                (byte)eSearch.NextDay,
                                Convert.ToInt32(this.cboMinutes.SelectedItem),
                                this.GetEmployees(),
                                this.GetResources(),
                                this.txtPride.Text,
                                Convert.ToInt32(this.cboMinutes.SelectedItem),
                                0,
                                newAppmt,
                                0,
                                null,
                                false,
                                OpusGlobal.Instance().ActiveBusiness.ActorID.ToString())))
                    {
                        this.InitSearchMode();
                    }
                }
                else if (this.Search(
                    sender, 
                    new OpusSearchBookingEventArgs(
                        null, 
                        (byte)eSearch.NextDay, 
                        Convert.ToInt32(this.cboMinutes.SelectedItem), 
                        this.GetEmployees(), 
                        this.GetResources(), 
                        this.txtPride.Text, 
                        Convert.ToInt32(this.cboMinutes.SelectedItem), 
                        0, 
                        newAppmt, 
                        0, 
                        null, 
                        false, 
                        string.Empty)))
                {
                    this.InitSearchMode();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// The cmd search free prev_ click.
        /// </summary>
        /// <param name="sender">
        /// </param>
        /// <param name="e">
        /// </param>
        private void cmdSearchFreePrev_Click(object sender, EventArgs e)
        {
            try
            {
                // Sends the selected minutes as the step, with eSearch.Day in both branches.
                this.CorrectPride(false);
                this.Make5MinPride();
                bool newAppmt = false;

                if (this.chkActiveBusiness.Checked)
                {
                    if (
                        this.Search(
                            sender,
                            new OpusSearchBookingEventArgs(
                                null,
                                (byte)eSearch.Day,
                                Convert.ToInt32(this.cboMinutes.SelectedItem),
                                this.GetEmployees(),
                                this.GetResources(),
                                this.txtPride.Text,
                                Convert.ToInt32(this.cboMinutes.SelectedItem),
                                0,
                                newAppmt,
                                0,
                                null,
                                false,
                                OpusGlobal.Instance().ActiveBusiness.ActorID.ToString())))
                    {
                        this.InitSearchMode();
                    }
                }
                else if (this.Search(
                    sender, 
                    new OpusSearchBookingEventArgs(
                        null, 
                        (byte)eSearch.Day, 
                        Convert.ToInt32(this.cboMinutes.SelectedItem), 
                        this.GetEmployees(), 
                        this.GetResources(), 
                        this.txtPride.Text, 
                        Convert.ToInt32(this.cboMinutes.SelectedItem), 
                        0, 
                        newAppmt, 
                        0, 
                        null, 
                        false, 
                        string.Empty)))
                {
                    this.InitSearchMode();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// The cbo minutes_ text changed.
        /// </summary>
        /// <param name="sender">
        /// The sender.
        /// </param>
        /// <param name="e">
        /// The e.
        /// </param>
        private void cboMinutes_TextChanged(object sender, EventArgs e)
        {
            // Typing only arms the timer (1500 ms in the designer); the typed value is matched on
            // its tick or when focus leaves the box.
            this.timerMinutesChanged.Enabled = true;
        }

        /// <summary>
        /// The timer minutes changed_ tick.
        /// </summary>
        /// <param name="sender">
        /// The sender.
        /// </param>
        /// <param name="e">
        /// The e.
        /// </param>
        private void timerMinutesChanged_Tick(object sender, EventArgs e)
        {
            // UpdateMinutes disables the timer again, so each arming produces a single tick.
            this.UpdateMinutes();
        }

        /// <summary>
        /// The update minutes.
        /// </summary>
        private void UpdateMinutes()
        {
            // Typed text that parses and equals an item selects that item. For example, "45" is
            // index 8 in a new search's list. That raises SelectedIndexChanged, which relabels the
            // buttons and prompts CorrectPride. Unparseable or unmatched text leaves the selection
            // unchanged.
            int minutes = 0;

            if (int.TryParse(this.cboMinutes.Text, out minutes))
            {
                foreach (object item in this.cboMinutes.Items)
                {
                    // The int.Parse here is on items, which are always numeric strings added by
                    // IniCboMinutes.
                    if (int.Parse(item.ToString()) == minutes)
                    {
                        this.cboMinutes.SelectedIndex = this.cboMinutes.Items.IndexOf(item);
                        // Selecting the whole text lets the next keystroke replace it.
                        this.cboMinutes.SelectionStart = 0;
                        this.cboMinutes.SelectionLength = this.cboMinutes.Text.Length;
                        break;
                    }
                }
            }

            // The timer is stopped whether or not a match was found.
            this.timerMinutesChanged.Enabled = false;
        }

        /// <summary>
        /// The cbo minutes_ leave.
        /// </summary>
        /// <param name="sender">
        /// The sender.
        /// </param>
        /// <param name="e">
        /// The e.
        /// </param>
        private void cboMinutes_Leave(object sender, EventArgs e)
        {
            // Leaving the box applies the typed value at once, without waiting for the timer.
            this.UpdateMinutes();
        }

        #endregion
    }
}
