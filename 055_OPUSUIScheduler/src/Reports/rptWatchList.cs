/*
 * Builds a landscape report that prints a data set as a grid, with the columns chosen at run time.
 * The constructor first lays out every possible column, hidden. It then collects the page header
 * and detail textboxes into lists and shows only the columns named in sortedColumns, packed left
 * to right in key order. Any column that straddles a cut point is pushed to the start of the next
 * cut. A header label and its detail cell are paired by the prefixes "lbl" and "txt" plus the
 * column value. Callers fill the title block through SetHeaders, and during printing each row's
 * list type code is replaced with resource text.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace OPUS.UI.Scheduler.Reports
{
    /// <summary>
    /// Summary description for rptWatchList.
    /// </summary>
    public class rptWatchList : DataDynamics.ActiveReports.ActiveReport
    {
        /// <summary>
        /// Vertical position given to every shown column label in the page header; it replaces the
        /// Top of 1.03 set in SetupColumnLabel.
        /// </summary>
        private const float TextboxYPosHeader = 1f;
        /// <summary>
        /// Start of each cut: a column moved at cut n is placed at n * 11, while
        /// IsTextBoxCrossingCutting tests against n * 10.5.
        /// </summary>
        private const float TextboxCutDistance = 11f;

        /// <summary>
        /// Filled by FillListOfTextBoxes in section control order; the header list also holds the
        /// title boxes, whose names never start with "lbl".
        /// </summary>
        private List<DataDynamics.ActiveReports.TextBox> headerTextBoxes;
        private List<DataDynamics.ActiveReports.TextBox> detailTextBoxes;
        /// <summary>
        /// Rightmost label placed so far by ToggleGrid; the next label goes at its X plus Width.
        /// Labels and cells keep separate chains.
        /// </summary>
        private DataDynamics.ActiveReports.TextBox lastShownLable;
        private DataDynamics.ActiveReports.TextBox lastShownTextBox;
        /// <summary>
        /// Maps sort key to column suffix; SortedDictionary makes ToggleGrid walk the keys in
        /// ascending order, so the keys set the left-to-right order. Values must match control
        /// names after the prefix, not data fields: "ListType" selects txtListType, which is bound
        /// to the field GhostType.
        /// </summary>
        private SortedDictionary<int, string> sortedColumns;
        /// <summary>
        /// Index of the cut being tested; it starts at 1, so the first test point is 10.5 and the
        /// first moved column lands at 11. It rises by one for each column that was moved.
        /// </summary>
        private int numberOfCuts = 1;

        private DataDynamics.ActiveReports.PageHeader pageHeader;
        private DataDynamics.ActiveReports.Detail detail;
        private DataDynamics.ActiveReports.PageFooter pageFooter;
        private DataDynamics.ActiveReports.GroupHeader groupHeader1;
        private DataDynamics.ActiveReports.GroupFooter groupFooter1;
        private DataDynamics.ActiveReports.TextBox lblListType;
        private DataDynamics.ActiveReports.TextBox lblRegDate;
        private DataDynamics.ActiveReports.TextBox lblChoosen;
        private DataDynamics.ActiveReports.TextBox lblCustomerNo;
        private DataDynamics.ActiveReports.TextBox lblDisplayedPersonalNo;
        private DataDynamics.ActiveReports.TextBox lblBirthDate;
        private DataDynamics.ActiveReports.TextBox lblPersonalNo;
        private DataDynamics.ActiveReports.TextBox lblDisplayedName;
        private DataDynamics.ActiveReports.TextBox lblLastName;
        private DataDynamics.ActiveReports.TextBox lblFirstName;
        private DataDynamics.ActiveReports.TextBox lblWork;
        private DataDynamics.ActiveReports.TextBox lblHome;
        private DataDynamics.ActiveReports.TextBox lblMobile;
        private DataDynamics.ActiveReports.TextBox lblPhones;
        private DataDynamics.ActiveReports.TextBox lblDescription;
        private DataDynamics.ActiveReports.TextBox lblEmpRegDisplayedName;
        private DataDynamics.ActiveReports.TextBox lblEmpDisplayedName;
        private DataDynamics.ActiveReports.TextBox lblWaitingListCatagoryName;
        private DataDynamics.ActiveReports.TextBox lblDifficulty;
        private DataDynamics.ActiveReports.TextBox lblPriority;
        private DataDynamics.ActiveReports.TextBox lblBookingDate;
        private DataDynamics.ActiveReports.TextBox lblShortNoticeText;
        private DataDynamics.ActiveReports.TextBox lblDuration;
        private DataDynamics.ActiveReports.TextBox lblNotes;
        private DataDynamics.ActiveReports.TextBox lblActorID;
        private DataDynamics.ActiveReports.TextBox lblAnnouncedDidNotTurnedUp;
        private DataDynamics.ActiveReports.TextBox txtChoosen;
        private DataDynamics.ActiveReports.TextBox txtListType;
        private DataDynamics.ActiveReports.TextBox txtRegDate;
        private DataDynamics.ActiveReports.TextBox txtCustomerNo;
        private DataDynamics.ActiveReports.TextBox txtDisplayedPersonalNo;
        private DataDynamics.ActiveReports.TextBox txtBirthDate;
        private DataDynamics.ActiveReports.TextBox txtPersonalNo;
        private DataDynamics.ActiveReports.TextBox txtDisplayedName;
        private DataDynamics.ActiveReports.TextBox txtLastName;
        private DataDynamics.ActiveReports.TextBox txtFirstName;
        private DataDynamics.ActiveReports.TextBox txtWork;
        private DataDynamics.ActiveReports.TextBox txtHome;
        private DataDynamics.ActiveReports.TextBox txtMobile;
        private DataDynamics.ActiveReports.TextBox txtPhones;
        private DataDynamics.ActiveReports.TextBox txtDescription;
        private DataDynamics.ActiveReports.TextBox txtEmpRegDisplayedName;
        private DataDynamics.ActiveReports.TextBox txtEmpDisplayedName;
        private DataDynamics.ActiveReports.TextBox txtWaitingListCatagoryName;
        private DataDynamics.ActiveReports.TextBox txtDifficulty;
        private DataDynamics.ActiveReports.TextBox txtPriority;
        private DataDynamics.ActiveReports.TextBox txtBookingDate;
        private DataDynamics.ActiveReports.TextBox txtShortNoticeText;
        private DataDynamics.ActiveReports.TextBox txtDuration;
        private DataDynamics.ActiveReports.TextBox txtNotes;
        private DataDynamics.ActiveReports.TextBox txtActorID;
        private DataDynamics.ActiveReports.TextBox txtAnnouncedDidNotTurnedUp;
        private DataDynamics.ActiveReports.TextBox headerWatchListType;
        private DataDynamics.ActiveReports.TextBox header;
        private DataDynamics.ActiveReports.TextBox headerClinic;
        private DataDynamics.ActiveReports.TextBox headerResponsibleEmployee;
        private DataDynamics.ActiveReports.TextBox headerPrintDate;

        /// <summary>
        /// Order matters: InitializeComponent creates the controls that FillListOfTextBoxes reads,
        /// and ToggleGrid needs those lists and sortedColumns already set. Translate only changes
        /// label texts, so it does not shift the layout.
        /// </summary>
        public rptWatchList(System.Data.DataSet source, string dataMember, SortedDictionary<int, string> sortedColumns)
        {
            InitializeComponent();
            // Set after InitializeComponent, which defines the paper as 8.5 by 11.
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;

            this.sortedColumns = sortedColumns;
            this.DataSource = source;
            this.DataMember = dataMember;

            this.FillListOfTextBoxes();
            this.ToggleGrid();
            this.Translate();
        }

        /// <summary>
        /// Fills the five title boxes of the page header. ToggleGrid never moves them, since only
        /// "lbl" and "txt" names match. Until this is called they show design-time text such as
        /// "WatchList".
        /// </summary>
        public void SetHeaders(string header, string clinic, string responsibleEmployee, string printDate, string watchListType)
        {
            this.header.Text = header;
            this.headerClinic.Text = clinic;
            this.headerResponsibleEmployee.Text = responsibleEmployee;
            this.headerPrintDate.Text = printDate;
            this.headerWatchListType.Text = watchListType;
        }

        /// <summary>
        /// Copies the page header and detail controls into lists with an as cast, keeping the order
        /// in which InitializeComponent added them.
        /// </summary>
        private void FillListOfTextBoxes()
        {
            // Build header colum lists
            this.headerTextBoxes = new List<DataDynamics.ActiveReports.TextBox>();
            // Every control added to these sections is a TextBox, so the cast yields no null
            // entries.
            foreach (DataDynamics.ActiveReports.ARControl ctrl in this.pageHeader.Controls)
            {
                this.headerTextBoxes.Add(ctrl as DataDynamics.ActiveReports.TextBox);
            }

            // Build detail colum lists
            this.detailTextBoxes = new List<DataDynamics.ActiveReports.TextBox>();
            foreach (DataDynamics.ActiveReports.ARControl ctrl in this.detail.Controls)
            {
                this.detailTextBoxes.Add(ctrl as DataDynamics.ActiveReports.TextBox);
            }
        }

        /// <summary>
        /// Shows each selected column and packs it right after the previous one. Example: if the
        /// previous label ends at X 9.9 and the next is 1.014 wide, it would span 9.9 to 10.914,
        /// covering 10.5, so it is moved to X 11. Once its cell is placed, numberOfCuts becomes 2
        /// and the next test point is 21. PrintWidth is then set from the last cell, so at least
        /// one value must match a detail textbox.
        /// </summary>
        private void ToggleGrid()
        {
            // Set when either the label or the cell of the current column was moved. The cut count
            // therefore rises once per column, after both were tested against the same cut.
            bool shouldToggleCut = false;
            DataDynamics.ActiveReports.TextBox headerTextBox;
            DataDynamics.ActiveReports.TextBox detailTextBox;

            foreach (KeyValuePair<int, string> item in this.sortedColumns)
            {
                // Show selected textbox and set position header
                headerTextBox = this.headerTextBoxes.Where(l => l.Name == "lbl" + item.Value).FirstOrDefault();
                // A value with no matching label skips this block but may still show its cell,
                // since labels and cells are positioned on independent chains.
                if (headerTextBox != null)
                {
                    headerTextBox.Visible = true;

                    // The first shown label starts at the left edge; later ones follow the
                    // rightmost label shown so far, so hidden columns leave no gap.
                    if (this.lastShownLable == null)
                        headerTextBox.Location = new System.Drawing.PointF(0, TextboxYPosHeader);
                    else
                        headerTextBox.Location = new System.Drawing.PointF(this.lastShownLable.Location.X + this.lastShownLable.Width, TextboxYPosHeader);

                    // Check if adding this textbox would cross a cut and move it accordingly
                    if (this.IsTextBoxCrossingCutting(headerTextBox))
                    {
                        // Moves the label to the start of the current cut, at X = numberOfCuts *
                        // 11.
                        headerTextBox.Location = new System.Drawing.PointF(this.numberOfCuts * TextboxCutDistance, TextboxYPosHeader);
                        shouldToggleCut = true;
                    }

                    // Recorded after any move, so the next label follows from the new cut
                    // position.
                    this.lastShownLable = headerTextBox;
                }

                // Show selected textbox and set position details
                detailTextBox = this.detailTextBoxes.Where(l => l.Name == "txt" + item.Value).FirstOrDefault();
                // Same packing for the detail cell, at Y 0 in the detail section, chained through
                // lastShownTextBox.
                if (detailTextBox != null)
                {
                    detailTextBox.Visible = true;

                    if (this.lastShownTextBox == null)
                        detailTextBox.Location = new System.Drawing.PointF(0, 0);
                    else
                        detailTextBox.Location = new System.Drawing.PointF(this.lastShownTextBox.Location.X + this.lastShownTextBox.Width, 0);

                    // Check if adding this textbox would cross a cut and move it accordingly
                    if (this.IsTextBoxCrossingCutting(detailTextBox))
                    {
                        detailTextBox.Location = new System.Drawing.PointF(this.numberOfCuts * TextboxCutDistance, 0);
                        shouldToggleCut = true;
                    }

                    this.lastShownTextBox = detailTextBox;

                    // The cut count is raised only here, after the cell. A flag set by a label
                    // whose column has no cell stays set until the next cell is placed.
                    if (shouldToggleCut)
                    {
                        this.numberOfCuts++;
                        shouldToggleCut = false;
                    }
                }
            }

            // Set the PrintWidth to align all equal to the last shown textbox
            this.PrintWidth = this.lastShownTextBox.Location.X + this.lastShownTextBox.Width;
        }

        /// <summary>
        /// True when the box's left edge is at or before numberOfCuts * 10.5 and its right edge at
        /// or past it, so touching the point counts as crossing. A box lying wholly beyond the
        /// point is not reported.
        /// </summary>
        private bool IsTextBoxCrossingCutting(DataDynamics.ActiveReports.TextBox textBox)
        {
            if ((textBox.Location.X <= (this.numberOfCuts * 10.5)) && (textBox.Location.X + textBox.Width >= (this.numberOfCuts * 10.5)))
                return true;

            return false;
        }

        /// <summary>
        /// Replaces design-time label texts with resource strings. lblChoosen and lblActorID are
        /// not set here and keep "Choosen" and "ActorID".
        /// </summary>
        private void Translate()
        {
            this.lblAnnouncedDidNotTurnedUp.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblAnnounced_Text;
            this.lblBirthDate.Text = OPUS.UI.General.Properties.Resources.ResText_BirthDate;
            this.lblBookingDate.Text = Properties.Resources.frmWatchList_BookingDate;
            this.lblCustomerNo.Text = OPUS.UI.General.Properties.Resources.ResText_PatientNo;
            this.lblDescription.Text = Properties.Resources.frmAppointments_gridAppText;
            this.lblDifficulty.Text = Properties.Resources.frmBooking_lblDifficulty_Text;
            this.lblDisplayedName.Text = OPUS.UI.General.Properties.Resources.ResText_Name;
            this.lblDisplayedPersonalNo.Text = OPUS.UI.General.Properties.Resources.ResText_SSN;
            this.lblDuration.Text = Properties.Resources.ResText_MinutesShort;
            this.lblEmpDisplayedName.Text = Properties.Resources.frmWatchList_gridAppointmentTo;
            this.lblEmpRegDisplayedName.Text = Properties.Resources.frmWatchList_gridAssigned;
            this.lblFirstName.Text = OPUS.UI.General.Properties.Resources.ResText_FirstName;
            this.lblHome.Text = OPUS.UI.General.Properties.Resources.ResText_Home;
            this.lblLastName.Text = OPUS.UI.General.Properties.Resources.ResText_LastName;
            this.lblListType.Text = Properties.Resources.frmWatchList_gridType;
            this.lblMobile.Text = OPUS.UI.General.Properties.Resources.ResText_Mobile;
            this.lblNotes.Text = Properties.Resources.frmWatchList_gridNotes;
            this.lblPersonalNo.Text = OPUS.UI.General.Properties.Resources.ResText_PersonalNo;
            this.lblPhones.Text = OPUS.UI.General.Properties.Resources.ResText_Phone;
            this.lblPriority.Text = Properties.Resources.frmWatchList_gridPriority;
            this.lblRegDate.Text = OPUS.UI.General.Properties.Resources.ResText_Date;
            this.lblShortNoticeText.Text = Properties.Resources.frmWatchList_gridShortNotice;
            this.lblWaitingListCatagoryName.Text = Properties.Resources.frmBooking_lblWaitinglistCategory_Text;
            this.lblWork.Text = OPUS.UI.General.Properties.Resources.ResText_Work;
        }

        /// <summary>
        /// Runs before each detail row prints. Only txtListType is changed: codes "1" to "5" become
        /// the part before the first '|' of the matching frmWatchList_chk*_Text resource. Any other
        /// value prints as it came.
        /// </summary>
        private void detail_BeforePrint(object sender, EventArgs e)
        {
            foreach (DataDynamics.ActiveReports.ARControl ctrl in this.detail.Controls)
            {
                string[] aList = new string[2];
                DataDynamics.ActiveReports.TextBox label = ctrl as DataDynamics.ActiveReports.TextBox;
                // Matched by control name, so renaming txtListType stops this translation.
                if (label.Name == "txtListType")
                {
                    // Compares the bound text as an exact string; a code with spaces or a leading
                    // zero falls through unchanged.
                    switch (label.Text)
                    { 
                        case "1":
                            aList = OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkWaitingList_Text.Split('|');
                            label.Text = aList[0];
                            break;
                        case "2":
                            aList = OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkAbsentee_Text.Split('|');
                            label.Text = aList[0];
                            break;
                        case "3":
                            aList = OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkCancelled_Text.Split('|');
                            label.Text = aList[0];
                            break;
                        case "4":
                            aList = OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkPlanned_Text.Split('|');
                            label.Text = aList[0];
                            break;
                        case "5":
                            aList = OPUS.UI.Scheduler.Properties.Resources.frmWatchList_chkQCS_Text.Split('|');
                            label.Text = aList[0];
                            break;
                    }
                }
            }
        }

        /// <summary>
        /// Only passes disposal on to the base report.
        /// </summary>
        protected override void Dispose( bool disposing )
		{
			base.Dispose( disposing );
		}

        /// <summary>
        /// Header label template: solid left, right and top borders with no bottom, a grey
        /// background, and hidden until ToggleGrid shows it.
        /// </summary>
        private static void SetupColumnLabel(DataDynamics.ActiveReports.TextBox label, string name, string text, float left, float width)
        {
            label.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            label.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            label.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            label.Height = 0.2F;
            label.Left = left;
            label.MultiLine = false;
            label.Name = name;
            label.Style = "background-color: LightGrey";
            label.Text = text;
            label.Top = 1.03F;
            label.Visible = false;
            label.Width = width;
        }

        /// <summary>
        /// Detail cell template: bound to dataField with a full border and hidden until shown. For
        /// shown cells, ToggleGrid replaces its Left and its Top of 0.01.
        /// </summary>
        private static void SetupColumnTextBox(DataDynamics.ActiveReports.TextBox textBox, string name, string dataField, float left, float width)
        {
            textBox.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            textBox.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            textBox.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            textBox.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            textBox.DataField = dataField;
            textBox.Height = 0.2F;
            textBox.Left = left;
            textBox.MultiLine = false;
            textBox.Name = name;
            textBox.Text = null;
            textBox.Top = 0.01F;
            textBox.Visible = false;
            textBox.Width = width;
        }

        /// <summary>
        /// Title box setup; a null style leaves the control's existing style untouched.
        /// </summary>
        private static void SetupHeaderInfo(DataDynamics.ActiveReports.TextBox textBox, string name, string style, string text, float left, float top, float width)
        {
            textBox.Height = 0.2F;
            textBox.Left = left;
            textBox.Name = name;
            if (style != null)
                textBox.Style = style;
            textBox.Text = text;
            textBox.Top = top;
            textBox.Width = width;
        }

        /// <summary>
        /// Creates every control and wraps the setup in BeginInit and EndInit, so all settings
        /// apply as one batch. All columns are laid out at full width with PrintWidth 31.45833;
        /// ToggleGrid later replaces those positions and PrintWidth. The order of headerControls
        /// and detailControls becomes the Controls order that FillListOfTextBoxes reads. Sections
        /// are added top to bottom: page header, group header, detail, group footer, page footer.
        /// </summary>
        private void InitializeComponent()
        {
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.lblRegDate = new DataDynamics.ActiveReports.TextBox();
            this.lblChoosen = new DataDynamics.ActiveReports.TextBox();
            this.lblCustomerNo = new DataDynamics.ActiveReports.TextBox();
            this.lblDisplayedPersonalNo = new DataDynamics.ActiveReports.TextBox();
            this.lblBirthDate = new DataDynamics.ActiveReports.TextBox();
            this.lblPersonalNo = new DataDynamics.ActiveReports.TextBox();
            this.lblDisplayedName = new DataDynamics.ActiveReports.TextBox();
            this.lblLastName = new DataDynamics.ActiveReports.TextBox();
            this.lblFirstName = new DataDynamics.ActiveReports.TextBox();
            this.lblWork = new DataDynamics.ActiveReports.TextBox();
            this.lblHome = new DataDynamics.ActiveReports.TextBox();
            this.lblMobile = new DataDynamics.ActiveReports.TextBox();
            this.lblPhones = new DataDynamics.ActiveReports.TextBox();
            this.lblDescription = new DataDynamics.ActiveReports.TextBox();
            this.lblEmpRegDisplayedName = new DataDynamics.ActiveReports.TextBox();
            this.lblEmpDisplayedName = new DataDynamics.ActiveReports.TextBox();
            this.lblWaitingListCatagoryName = new DataDynamics.ActiveReports.TextBox();
            this.lblDifficulty = new DataDynamics.ActiveReports.TextBox();
            this.lblPriority = new DataDynamics.ActiveReports.TextBox();
            this.lblBookingDate = new DataDynamics.ActiveReports.TextBox();
            this.lblShortNoticeText = new DataDynamics.ActiveReports.TextBox();
            this.lblDuration = new DataDynamics.ActiveReports.TextBox();
            this.lblNotes = new DataDynamics.ActiveReports.TextBox();
            this.lblActorID = new DataDynamics.ActiveReports.TextBox();
            this.lblAnnouncedDidNotTurnedUp = new DataDynamics.ActiveReports.TextBox();
            this.lblListType = new DataDynamics.ActiveReports.TextBox();
            this.headerWatchListType = new DataDynamics.ActiveReports.TextBox();
            this.header = new DataDynamics.ActiveReports.TextBox();
            this.headerClinic = new DataDynamics.ActiveReports.TextBox();
            this.headerResponsibleEmployee = new DataDynamics.ActiveReports.TextBox();
            this.headerPrintDate = new DataDynamics.ActiveReports.TextBox();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.txtLastName = new DataDynamics.ActiveReports.TextBox();
            this.txtChoosen = new DataDynamics.ActiveReports.TextBox();
            this.txtListType = new DataDynamics.ActiveReports.TextBox();
            this.txtRegDate = new DataDynamics.ActiveReports.TextBox();
            this.txtCustomerNo = new DataDynamics.ActiveReports.TextBox();
            this.txtDisplayedPersonalNo = new DataDynamics.ActiveReports.TextBox();
            this.txtBirthDate = new DataDynamics.ActiveReports.TextBox();
            this.txtPersonalNo = new DataDynamics.ActiveReports.TextBox();
            this.txtDisplayedName = new DataDynamics.ActiveReports.TextBox();
            this.txtFirstName = new DataDynamics.ActiveReports.TextBox();
            this.txtWork = new DataDynamics.ActiveReports.TextBox();
            this.txtHome = new DataDynamics.ActiveReports.TextBox();
            this.txtMobile = new DataDynamics.ActiveReports.TextBox();
            this.txtPhones = new DataDynamics.ActiveReports.TextBox();
            this.txtDescription = new DataDynamics.ActiveReports.TextBox();
            this.txtEmpRegDisplayedName = new DataDynamics.ActiveReports.TextBox();
            this.txtEmpDisplayedName = new DataDynamics.ActiveReports.TextBox();
            this.txtWaitingListCatagoryName = new DataDynamics.ActiveReports.TextBox();
            this.txtDifficulty = new DataDynamics.ActiveReports.TextBox();
            this.txtPriority = new DataDynamics.ActiveReports.TextBox();
            this.txtBookingDate = new DataDynamics.ActiveReports.TextBox();
            this.txtShortNoticeText = new DataDynamics.ActiveReports.TextBox();
            this.txtDuration = new DataDynamics.ActiveReports.TextBox();
            this.txtNotes = new DataDynamics.ActiveReports.TextBox();
            this.txtActorID = new DataDynamics.ActiveReports.TextBox();
            this.txtAnnouncedDidNotTurnedUp = new DataDynamics.ActiveReports.TextBox();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.groupHeader1 = new DataDynamics.ActiveReports.GroupHeader();
            this.groupFooter1 = new DataDynamics.ActiveReports.GroupFooter();

            DataDynamics.ActiveReports.TextBox[] headerControls = new DataDynamics.ActiveReports.TextBox[]
            {
                this.lblRegDate, this.lblChoosen, this.lblCustomerNo, this.lblDisplayedPersonalNo, this.lblBirthDate,
                this.lblPersonalNo, this.lblDisplayedName, this.lblLastName, this.lblFirstName, this.lblWork,
                this.lblHome, this.lblMobile, this.lblPhones, this.lblDescription, this.lblEmpRegDisplayedName,
                this.lblEmpDisplayedName, this.lblWaitingListCatagoryName, this.lblDifficulty, this.lblPriority,
                this.lblBookingDate, this.lblShortNoticeText, this.lblDuration, this.lblNotes, this.lblActorID,
                this.lblAnnouncedDidNotTurnedUp, this.lblListType, this.headerWatchListType, this.header,
                this.headerClinic, this.headerResponsibleEmployee, this.headerPrintDate
            };
            DataDynamics.ActiveReports.TextBox[] detailControls = new DataDynamics.ActiveReports.TextBox[]
            {
                this.txtLastName, this.txtChoosen, this.txtListType, this.txtRegDate, this.txtCustomerNo,
                this.txtDisplayedPersonalNo, this.txtBirthDate, this.txtPersonalNo, this.txtDisplayedName,
                this.txtFirstName, this.txtWork, this.txtHome, this.txtMobile, this.txtPhones, this.txtDescription,
                this.txtEmpRegDisplayedName, this.txtEmpDisplayedName, this.txtWaitingListCatagoryName,
                this.txtDifficulty, this.txtPriority, this.txtBookingDate, this.txtShortNoticeText,
                this.txtDuration, this.txtNotes, this.txtActorID, this.txtAnnouncedDidNotTurnedUp
            };

            foreach (System.ComponentModel.ISupportInitialize control in headerControls)
                control.BeginInit();
            foreach (System.ComponentModel.ISupportInitialize control in detailControls)
                control.BeginInit();
            ((System.ComponentModel.ISupportInitialize)this).BeginInit();

            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(headerControls);
            this.pageHeader.Height = 1.214917F;
            this.pageHeader.Name = "pageHeader";

            SetupColumnLabel(this.lblRegDate, "lblRegDate", "Date", 1.97F, 1.012F);
            SetupColumnLabel(this.lblChoosen, "lblChoosen", "Choosen", 0F, 1.003F);
            SetupColumnLabel(this.lblCustomerNo, "lblCustomerNo", "CustomerNo", 2.982F, 1.006F);
            SetupColumnLabel(this.lblDisplayedPersonalNo, "lblDisplayedPersonalNo", "DisplayedPersonalNo", 3.988F, 1.396F);
            SetupColumnLabel(this.lblBirthDate, "lblBirthDate", "BirthDate", 5.384F, 1.012F);
            SetupColumnLabel(this.lblPersonalNo, "lblPersonalNo", "PersonalNo", 6.396F, 1.006001F);
            SetupColumnLabel(this.lblDisplayedName, "lblDisplayedName", "DisplayedName", 7.402F, 1.077F);
            SetupColumnLabel(this.lblLastName, "lblLastName", "LastName", 8.479F, 1.014F);
            SetupColumnLabel(this.lblFirstName, "lblFirstName", "FirstName", 9.493F, 1.005F);
            SetupColumnLabel(this.lblWork, "lblWork", "Work", 10.498F, 1.01F);
            SetupColumnLabel(this.lblHome, "lblHome", "Home", 11.508F, 1.016F);
            SetupColumnLabel(this.lblMobile, "lblMobile", "Mobile", 12.524F, 1.008F);
            SetupColumnLabel(this.lblPhones, "lblPhones", "Phones", 13.532F, 1.007001F);
            SetupColumnLabel(this.lblDescription, "lblDescription", "Description", 14.539F, 1.017001F);
            SetupColumnLabel(this.lblEmpRegDisplayedName, "lblEmpRegDisplayedName", "EmpRegDisplayedName", 15.556F, 1.696001F);
            SetupColumnLabel(this.lblEmpDisplayedName, "lblEmpDisplayedName", "EmpDisplayedName", 17.252F, 1.416F);
            SetupColumnLabel(this.lblWaitingListCatagoryName, "lblWaitingListCatagoryName", "WaitingListCatagoryName", 18.668F, 1.697002F);
            SetupColumnLabel(this.lblDifficulty, "lblDifficulty", "Difficulty", 20.365F, 1.007002F);
            SetupColumnLabel(this.lblPriority, "lblPriority", "Priority", 21.372F, 1.017002F);
            SetupColumnLabel(this.lblBookingDate, "lblBookingDate", "BookingDate", 22.389F, 1.01F);
            SetupColumnLabel(this.lblShortNoticeText, "lblShortNoticeText", "ShortNoticeText", 23.399F, 1.136002F);
            SetupColumnLabel(this.lblDuration, "lblDuration", "Duration", 24.535F, 1.005001F);
            SetupColumnLabel(this.lblNotes, "lblNotes", "Notes", 25.54F, 1.014F);
            SetupColumnLabel(this.lblActorID, "lblActorID", "ActorID", 26.554F, 1.005001F);
            SetupColumnLabel(this.lblAnnouncedDidNotTurnedUp, "lblAnnouncedDidNotTurnedUp", "AnnouncedDidNotTurnedUp", 27.559F, 1.844999F);
            SetupColumnLabel(this.lblListType, "lblListType", "GhostType", 1.003F, 0.4F);

            SetupHeaderInfo(this.headerWatchListType, "headerWatchListType", null, "WatchListType", 0F, 0F, 4.997F);
            SetupHeaderInfo(this.header, "header", "font-size: 9.75pt; font-weight: bold; text-align: right; ddo-char-set: 0", "WatchList", 6.115F, 0F, 3.844F);
            SetupHeaderInfo(this.headerClinic, "headerClinic", "text-align: right", "Clinic", 6.115F, 0.195F, 3.844F);
            SetupHeaderInfo(this.headerResponsibleEmployee, "headerResponsibleEmployee", "text-align: right", "ResponsibleEmployee", 6.115F, 0.396F, 3.844F);
            SetupHeaderInfo(this.headerPrintDate, "headerPrintDate", "text-align: right", "PrintDate", 6.115F, 0.596F, 3.844F);

            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(detailControls);
            this.detail.Height = 0.2083335F;
            this.detail.Name = "detail";
            this.detail.BeforePrint += new System.EventHandler(this.detail_BeforePrint);

            SetupColumnTextBox(this.txtLastName, "txtLastName", "LastName", 8.479F, 1.014F);
            this.txtLastName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            SetupColumnTextBox(this.txtChoosen, "txtChoosen", "Choosen", 0F, 1.003F);
            SetupColumnTextBox(this.txtListType, "txtListType", "GhostType", 1.003F, 0.4F);
            this.txtListType.Height = 0.198F;
            this.txtListType.Text = "\r\n";
            SetupColumnTextBox(this.txtRegDate, "txtRegDate", "RegDate", 1.97F, 1.012F);
            SetupColumnTextBox(this.txtCustomerNo, "txtCustomerNo", "CustomerNo", 2.982F, 1.006F);
            SetupColumnTextBox(this.txtDisplayedPersonalNo, "txtDisplayedPersonalNo", "DisplayedPersonalNo", 3.988F, 1.396F);
            SetupColumnTextBox(this.txtBirthDate, "txtBirthDate", "BirthDate", 5.384F, 1.012F);
            SetupColumnTextBox(this.txtPersonalNo, "txtPersonalNo", "PersonalNo", 6.396F, 1.006F);
            SetupColumnTextBox(this.txtDisplayedName, "txtDisplayedName", "DisplayedName", 7.402F, 1.077F);
            SetupColumnTextBox(this.txtFirstName, "txtFirstName", "FirstName", 9.493F, 1.005F);
            SetupColumnTextBox(this.txtWork, "txtWork", "Work", 10.498F, 1.01F);
            SetupColumnTextBox(this.txtHome, "txtHome", "Home", 11.508F, 1.016F);
            SetupColumnTextBox(this.txtMobile, "txtMobile", "Mobile", 12.524F, 1.008F);
            SetupColumnTextBox(this.txtPhones, "txtPhones", "Phones", 13.532F, 1.007F);
            SetupColumnTextBox(this.txtDescription, "txtDescription", "Description", 14.539F, 1.017F);
            SetupColumnTextBox(this.txtEmpRegDisplayedName, "txtEmpRegDisplayedName", "EmpRegDisplayedName", 15.556F, 1.696F);
            SetupColumnTextBox(this.txtEmpDisplayedName, "txtEmpDisplayedName", "EmpDisplayedName", 17.252F, 1.416F);
            SetupColumnTextBox(this.txtWaitingListCatagoryName, "txtWaitingListCatagoryName", "WaitingListCatagoryName", 18.668F, 1.697001F);
            SetupColumnTextBox(this.txtDifficulty, "txtDifficulty", "Difficulty", 20.365F, 1.007F);
            SetupColumnTextBox(this.txtPriority, "txtPriority", "Priority", 21.372F, 1.017F);
            SetupColumnTextBox(this.txtBookingDate, "txtBookingDate", "BookingDate", 22.389F, 1.009998F);
            SetupColumnTextBox(this.txtShortNoticeText, "txtShortNoticeText", "ShortNoticeText", 23.399F, 1.136002F);
            SetupColumnTextBox(this.txtDuration, "txtDuration", "Duration", 24.535F, 1.004999F);
            SetupColumnTextBox(this.txtNotes, "txtNotes", "Notes", 25.54F, 1.014F);
            SetupColumnTextBox(this.txtActorID, "txtActorID", "ActorID", 26.554F, 1.005001F);
            SetupColumnTextBox(this.txtAnnouncedDidNotTurnedUp, "txtAnnouncedDidNotTurnedUp", "AnnouncedDidNotTurnedUp", 27.559F, 1.844999F);

            // 
            // pageFooter
            // 
            this.pageFooter.Height = 0.25F;
            this.pageFooter.Name = "pageFooter";
            // 
            // groupHeader1
            // 
            this.groupHeader1.Height = 0F;
            this.groupHeader1.Name = "groupHeader1";
            // 
            // groupFooter1
            // 
            this.groupFooter1.Height = 0.25F;
            this.groupFooter1.Name = "groupFooter1";
            // 
            // rptWatchList
            // 
            this.MasterReport = false;
            this.PageSettings.PaperHeight = 11F;
            this.PageSettings.PaperWidth = 8.5F;
            this.PrintWidth = 31.45833F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.groupHeader1);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.groupFooter1);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));

            foreach (System.ComponentModel.ISupportInitialize control in headerControls)
                control.EndInit();
            foreach (System.ComponentModel.ISupportInitialize control in detailControls)
                control.EndInit();
            ((System.ComponentModel.ISupportInitialize)this).EndInit();
        }
    }
}
