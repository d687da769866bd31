/*
 * Builds a printable patient list report from a DataSet table, showing only the columns named by
 * the row styles, in their order and at their widths. The constructor binds the data, gathers the
 * designer's header labels and detail text boxes, lays the chosen ones out left to right, then
 * sets their captions. Wide layouts are split into horizontal cuts at every multiple of 11.2: when
 * a column reaches the current boundary, a copy of the patient-number column is inserted at the
 * start of the next cut and layout continues after it. numberOfCuts, lastShownLable and
 * lastShownTextBox carry this state from step to step. While printing, each detail row has its
 * date columns shortened and all its text boxes set to one common height, and the page header
 * texts come separately through SetHeaders.
 */
namespace OPUS.UI.General.Reports
{
    using System;
    using System.Linq;
    using ActiveReports = DataDynamics.ActiveReports;

    /// <summary>
    /// Summary description for rptArchiveList.
    /// </summary>
    public partial class rptArchiveList : ActiveReports.ActiveReport
    {
        /// <summary>
        /// Header labels and detail text boxes gathered from the designer sections; ToggleGrid
        /// searches them by name, so the patient-number copies added later for new cuts are not in
        /// these lists.
        /// </summary>
        private System.Collections.Generic.List<DataDynamics.ActiveReports.Label> headerLabels;
        private System.Collections.Generic.List<DataDynamics.ActiveReports.TextBox> detailLabels;
        /// <summary>
        /// Right-most label and text box placed so far; each new column is placed at this control's
        /// X plus its width, and a patient-number copy replaces it when a cut starts. Both are null
        /// until the first match.
        /// </summary>
        private ActiveReports.Label lastShownLable;
        private ActiveReports.TextBox lastShownTextBox;
        /// <summary>
        /// Column order and widths; ToggleGrid walks them in list order, so this order becomes the
        /// left-to-right order on paper.
        /// </summary>
        private System.Collections.Generic.List<Main.RowStyle> rowStyles;
        private ActiveReports.PageHeader pageHeader;
        private ActiveReports.Detail detail;
        private ActiveReports.PageFooter pageFooter;
        private ActiveReports.Label header;
        private ActiveReports.Label headerPrintedDate;
        private ActiveReports.Label headerResponsibleEmployee;
        private ActiveReports.Label lblEmployeeNo;
        private ActiveReports.Label lblCustomerNo;
        private ActiveReports.Label lblLastName;
        private ActiveReports.Label lblFirstName;
        private ActiveReports.Label lblPersonalNo;
        private ActiveReports.Label lblWork;
        private ActiveReports.Label lblHome;
        private ActiveReports.Label lblBookingDate;
        private ActiveReports.Label lblBookingEmployee;
        private ActiveReports.Label lblRecallEmployeeNo;
        private ActiveReports.Label lblRecallBusinessName;
        private ActiveReports.Label lblNextRecall;
        private ActiveReports.Label lblRecallInterval;
        private ActiveReports.Label lblBookingDuration;
        private ActiveReports.Label lblSchedulerText;
        private ActiveReports.Label lblRecallTag;
        private ActiveReports.Label lblNotes;
        private ActiveReports.Label lblEmail;
        private ActiveReports.Label lblAddress1;
        private ActiveReports.Label lblCity;
        private ActiveReports.Label lblPostalCode;
        private ActiveReports.Label lblProfession;
        private ActiveReports.Label lblSchool;
        private ActiveReports.Label lblShowHealthgroup;
        private ActiveReports.Label lblGuardianName1;
        private ActiveReports.Label lblExaminationDate;
        private ActiveReports.Label lblBWDate;
        private ActiveReports.Label lblRejected;
        private ActiveReports.Label lblAbsent;
        private ActiveReports.Label lblExamined;
        private ActiveReports.Label lblCompleted;
        private ActiveReports.Label lblOI;
        private ActiveReports.Label lblCPITN;
        private ActiveReports.Label lblST;
        private ActiveReports.Label lblDT;
        private ActiveReports.Label lblMT;
        private ActiveReports.Label lblFT;
        private ActiveReports.Label lblDMFT;
        private ActiveReports.Label lblDMFST;
        private ActiveReports.Label lblRisk;
        private ActiveReports.Label lblLastCariesRisk;
        private ActiveReports.Label lblLastParodontitisRisk;
        private ActiveReports.Label lblLastTechnicalRisk;
        private ActiveReports.Label lblLastGeneralRisk;
        private ActiveReports.Label lblLastSubscriptionRisk;
        private ActiveReports.TextBox txtEmployeeNo;
        private ActiveReports.TextBox txtCustomerNo;
        private ActiveReports.TextBox txtLastName;
        private ActiveReports.TextBox txtFirstName;
        private ActiveReports.TextBox txtPersonalNo;
        private ActiveReports.TextBox txtWork;
        private ActiveReports.TextBox txtHome;
        private ActiveReports.TextBox txtBookingDate;
        private ActiveReports.TextBox txtBookingEmployee;
        private ActiveReports.TextBox txtRecallEmployeeNo;
        private ActiveReports.TextBox txtRecallBusinessName;
        private ActiveReports.TextBox txtNextRecall;
        private ActiveReports.TextBox txtRecallInterval;
        private ActiveReports.TextBox txtBookingDuration;
        private ActiveReports.TextBox txtSchedulerText;
        private ActiveReports.TextBox txtRecallTag;
        private ActiveReports.TextBox txtNotes;
        private ActiveReports.TextBox txtEmail;
        private ActiveReports.TextBox txtAddress1;
        private ActiveReports.TextBox txtCity;
        private ActiveReports.TextBox txtPostalCode;
        private ActiveReports.TextBox txtProfession;
        private ActiveReports.TextBox txtSchool;
        private ActiveReports.TextBox txtShowHealthgroup;
        private ActiveReports.TextBox txtGuardianName;
        private ActiveReports.TextBox txtExaminationDate;
        private ActiveReports.TextBox txtBWDate;
        private ActiveReports.TextBox txtRejected;
        private ActiveReports.TextBox txtAbsent;
        private ActiveReports.TextBox txtExamined;
        private ActiveReports.TextBox txtCompleted;
        private ActiveReports.TextBox txtOI;
        private ActiveReports.TextBox txtCPITN;
        private ActiveReports.TextBox txtST;
        private ActiveReports.TextBox txtDT;
        private ActiveReports.TextBox txtMT;
        private ActiveReports.TextBox txtFT;
        private ActiveReports.TextBox txtDMFT;
        private ActiveReports.TextBox txtDMFST;
        private ActiveReports.TextBox txtRisk;
        private ActiveReports.TextBox txtLastCariesRisk;
        private ActiveReports.TextBox txtLastParodontitisRisk;
        private ActiveReports.TextBox txtLastTechnicalRisk;
        private ActiveReports.TextBox txtLastGeneralRisk;
        private ActiveReports.TextBox txtLastSubscriptionRisk;
        private ActiveReports.Label lblCompanyName;
        private ActiveReports.TextBox txtCompanyName;
        private ActiveReports.Label lblMobile;
        private ActiveReports.TextBox txtMobile;
        private ActiveReports.Label headerPeriod;
        private ActiveReports.Label lblBirthDate;
        private ActiveReports.TextBox txtBirthDate;
        private ActiveReports.GroupHeader groupHeader1;
        private ActiveReports.GroupFooter groupFooter1;
        private ActiveReports.Label headerSummaryNoOf;
        private ActiveReports.Label headerTotalPatients;
        private ActiveReports.Label headerTotalRev;
        private ActiveReports.Label lblDisplayedPersonalNo;
        private ActiveReports.TextBox txtDisplayedPersonalNo;
        private ActiveReports.Label lblHomeName;
        private ActiveReports.Label lblSectionName;
        private ActiveReports.Label lblConnectedCounty;
        private ActiveReports.TextBox txtHomeName;
        private ActiveReports.TextBox txtSectionName;
        private ActiveReports.TextBox txtConnectedCounty;
        private ActiveReports.Label lblGuardianName2;
        private ActiveReports.TextBox txtGuardianName2;
        private ActiveReports.Label lblLevel;
        private ActiveReports.TextBox txtLevel;
        private ActiveReports.Label lblQueueCategory;
        private ActiveReports.TextBox txtQueueCategory;
        private ActiveReports.Label lblSTBPatientGroup_ID;
        private ActiveReports.TextBox txtSTBPatientGroup_ID;
        /// <summary>
        /// Number of the cut being filled; the right boundary of cut n is n * 11.2, so starting at
        /// 1 puts the first boundary at 11.2. It only grows, by one at a time in ToggleGrid.
        /// </summary>
        private int numberOfCuts = 1;

        /// <summary>
        /// The order matters: the control lists must exist before ToggleGrid searches them, and the
        /// layout pass runs only here, so rowStyles must be complete at construction. The page
        /// header texts are left to SetHeaders.
        /// </summary>
        public rptArchiveList(System.Data.DataSet source, string dataMember, System.Collections.Generic.List<Main.RowStyle> rowStyles)
        {
            InitializeComponent();

            this.PageSettings.Margins.Left = 0.2f;
            this.PageSettings.Margins.Right = 0.2f;
            this.PageSettings.Margins.Top = 0.2f;
            this.PageSettings.Margins.Bottom = 0.2f;

            this.DataSource = source;
            this.DataMember = dataMember;
            this.rowStyles = rowStyles;

            FillListOfLabels();
            ToggleGrid();
            Translate();
            AdditionsToPropertiesSetInDesigner();
        }

        /// <summary>
        /// Keeps the booking date box to one line and a fixed height, so the date-and-time text
        /// written in detail_BeforePrint neither wraps nor enlarges the row on its own.
        /// </summary>
        private void AdditionsToPropertiesSetInDesigner()
        {
            this.txtBookingDate.MultiLine = false;
            this.txtBookingDate.CanGrow = false;
        }

        /// <summary>
        /// Only copies the given strings into the page header labels; it doesn't touch the column
        /// layout, so it works independently of ToggleGrid.
        /// </summary>
        public void SetHeaders(string header, string printedDate, string responsibleEmployee, string period, string summaryNoOf, string totalPatients, string totalRevisions)
        {
            this.header.Text = header;
            this.headerPrintedDate.Text = printedDate;
            this.headerResponsibleEmployee.Text = responsibleEmployee;
            this.headerPeriod.Text = period;
            this.headerSummaryNoOf.Text = summaryNoOf;
            this.headerTotalPatients.Text = totalPatients;
            this.headerTotalRev.Text = totalRevisions;
        }

        /// <summary>
        /// Every control in the page header must be a Label and every control in the detail must be
        /// a TextBox, because each foreach casts every item to that type.
        /// </summary>
        private void FillListOfLabels()
        {
            headerLabels = new System.Collections.Generic.List<DataDynamics.ActiveReports.Label>();
            foreach (ActiveReports.Label l in this.pageHeader.Controls)
            {
                headerLabels.Add(l);
            }

            detailLabels = new System.Collections.Generic.List<DataDynamics.ActiveReports.TextBox>();
            foreach (ActiveReports.TextBox l in this.detail.Controls)
            {
                detailLabels.Add(l);
            }
        }

        /// <summary>
        /// For each row style the label named "lbl" plus DataField and the text box named "txt"
        /// plus DataField are found independently, made visible, sized to the style width and
        /// placed right after the previous one, so a field matching only one of the two shows only
        /// that one. Controls that match no style keep their designer visibility.
        /// </summary>
        private void ToggleGrid()
        {
            
            //Decide witch labels shoud be presented
            bool newPage = false;
            ActiveReports.Label lbl = null;
            ActiveReports.TextBox txtb = null;
            foreach (Main.RowStyle rowStyle in rowStyles)
            {                
                // FirstOrDefault gives null when no label has that name, and the style is then
                // skipped for the header.
                lbl = headerLabels.Where(l => l.Name == "lbl" + rowStyle.DataField).FirstOrDefault();
                if (lbl != null)
                {
                    lbl.Visible = true;
                    lbl.Width = rowStyle.Width;                    
                    // The first shown label starts at X 0; labels sit at Y 1 and text boxes at Y
                    // 0.
                    if (lastShownLable == null)
                    {
                        lbl.Location = new System.Drawing.PointF(0, 1);
                    }
                    else
                    {
                        lbl.Location = new System.Drawing.PointF(lastShownLable.Location.X + lastShownLable.Width, 1);
                    }

                    //if the lable is writen on the border of the cutting; rewrite it to pos 0 on new cut page
                    if (IsLableCrossingCutting(lbl) == true)
                    {
                        // When the right edge reaches the current boundary, a patient-number copy
                        // is inserted at the start of the next cut and this label moves right
                        // after it. Example: numberOfCuts 1, label at X 10 with width 1.5 gives
                        // 11.5 >= 11.2; the copy goes to 11.5 and, with a copy width of 1, the
                        // label moves to 12.5.
                        AddHeaderColumnsOnNewPage();
                        lbl.Location = new System.Drawing.PointF(lastShownLable.Location.X + lastShownLable.Width, 1);
                        
                        //send information to txtbox
                        newPage = true;

                        //If label is to big, cut it
                        if ((lbl.Location.X + lbl.Width) >= ((this.numberOfCuts + 1) * 11.2))
                        {
                            // If the moved label would still reach the next boundary, it is
                            // shortened to end there and capped at 7. Example: numberOfCuts 1, X
                            // 12.5 and width 10 give 22.5 >= 22.4, so the width becomes 22.4 -
                            // 12.5 = 9.9 and then 7.
                            double width = (((this.numberOfCuts + 1) * 11.2)) - lbl.Location.X;
                            lbl.Width = (float)width;
                            if (lbl.Width > 7)
                            {
                                lbl.Width = 7;
                            }
                        }
                    }
                    lastShownLable = lbl;
                }

                // Same search and placement for the detail text box, with the previous text box as
                // the anchor.
                txtb = detailLabels.Where(l => l.Name == "txt" + rowStyle.DataField).FirstOrDefault();
                if (txtb != null)
                {
                    txtb.Visible = true;
                    txtb.Width = rowStyle.Width;
                    if (lastShownTextBox == null)
                    {
                        txtb.Location = new System.Drawing.PointF(0, 0);
                    }
                    else
                    {
                        txtb.Location = new System.Drawing.PointF(lastShownTextBox.Location.X + lastShownTextBox.Width, 0f);
                    }

                    //if the lable is writen on the border of the cutting; rewrite it to pos 0 on new cut page
                    if (IsLableCrossingCutting(txtb) == true)
                    {
                        // The detail copy is placed at numberOfCuts * 11.5 like the header copy,
                        // so for the same cut the patient-number cell lines up under its caption.
                        AddDetailColumnOnNewPage();
                        txtb.Location = new System.Drawing.PointF(lastShownTextBox.Location.X + lastShownTextBox.Width, 0f);
                        
                        //send information to txtbox
                        newPage = true;

                        //If label is to big, cut it
                        if ((txtb.Location.X + txtb.Width) >= ((this.numberOfCuts + 1) * 11.2))
                        {
                            double width = (((this.numberOfCuts + 1) * 11.2)) - txtb.Location.X;
                            txtb.Width = (float)width;                          
                        }

                        // Unlike the label branch, the cap of 7 applies to every crossing text
                        // box, whether it was shortened or not.
                        if (txtb.Width > 7)
                        {
                            txtb.Width = 7;
                        }
                    }
                    lastShownTextBox = txtb;

                    // numberOfCuts advances only here, after the text box, so the label and text
                    // box of one row style are tested against the same boundary; a crossing found
                    // by the label alone advances it at the next matched text box.
                    if (newPage == true)
                    {
                        numberOfCuts++;
                        newPage = false;
                    }
                }
            }                              

            // The report's print width is the right edge of the last placed text box, spanning all
            // cuts.
            this.PrintWidth = this.lastShownTextBox.Location.X + this.lastShownTextBox.Width;                                
        }

        /// <summary>
        /// Repeats the patient-number column at the start of a new cut, taking width and back color
        /// from lblCustomerNo and adding thin borders; the name gets numberOfCuts appended, e.g.
        /// lblCustomerNo1 for the first cut. Making it the anchor lets the crossing label be placed
        /// right after it.
        /// </summary>
        private void AddHeaderColumnsOnNewPage()
        {
            ActiveReports.Label correspondingLabel = (ActiveReports.Label)this.pageHeader.Controls["lblCustomerNo"];
            ActiveReports.Label newLabel = new ActiveReports.Label() { Text = OPUS.UI.General.Properties.Resources.ResText_PatientNo };
            
            newLabel.Name = correspondingLabel.Name + this.numberOfCuts.ToString();
            newLabel.Location = new System.Drawing.PointF((float)(this.numberOfCuts * 11.5), 1f);
            newLabel.Width = correspondingLabel.Width;
            newLabel.Visible = true;
            newLabel.BackColor = correspondingLabel.BackColor;
            newLabel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin;
            newLabel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin;
            newLabel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin;
            newLabel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin;
            this.pageHeader.Controls.Add(newLabel);
            lastShownLable = newLabel;
        }

        /// <summary>
        /// Detail counterpart of AddHeaderColumnsOnNewPage; copying DataField binds the copy to the
        /// same data column as txtCustomerNo, so each cut repeats the row's patient number.
        /// </summary>
        private void AddDetailColumnOnNewPage()
        {           
            ActiveReports.TextBox correspondingTextBox = (ActiveReports.TextBox)this.detail.Controls["txtCustomerNo"];
            ActiveReports.TextBox newTextBox = new ActiveReports.TextBox() { Text = OPUS.UI.General.Properties.Resources.ResText_PatientNo };
            
            newTextBox.Name = correspondingTextBox.Name + this.numberOfCuts.ToString();
            newTextBox.Location = new System.Drawing.PointF((float)(this.numberOfCuts * 11.5), 0f);
            newTextBox.Width = correspondingTextBox.Width;
            newTextBox.Visible = true;
            newTextBox.BackColor = correspondingTextBox.BackColor;
            newTextBox.DataField = correspondingTextBox.DataField;
            newTextBox.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin;
            newTextBox.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin;
            newTextBox.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin;
            newTextBox.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Thin;
            this.detail.Controls.Add(newTextBox);
            lastShownTextBox = newTextBox;
        }   

        /// <summary>
        /// True when the right edge reaches or passes the current boundary numberOfCuts * 11.2,
        /// equality included. Example: X 9.2 with width 2 gives 11.2 at numberOfCuts 1, so the
        /// result is true.
        /// </summary>
        private bool IsLableCrossingCutting(ActiveReports.Label label)
        {            
            if ((label.Location.X + label.Width >= (this.numberOfCuts) * 11.2))
            {
                return true;
            }
            else { return false; }
        }

        /// <summary>
        /// Same boundary test for detail text boxes.
        /// </summary>
        private bool IsLableCrossingCutting(ActiveReports.TextBox box)
        {
            if ((box.Location.X + box.Width >= this.numberOfCuts * 11.2))
            {
                return true;
            }
            else { return false; }
        }

        /// <summary>
        /// Sets the column captions from the localized resources; the abbreviation captions and a
        /// few others are fixed literals and stay the same in every culture. Every caption is set
        /// whether or not ToggleGrid made its column visible.
        /// </summary>
        private void Translate()
        {
            // labels
            this.lblAbsent.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_ColAbsent;
            this.lblAddress1.Text = OPUS.UI.General.Properties.Resources.ResText_Address;
            this.lblBookingDate.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_Appointment;            
            this.lblBookingDuration.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_BookingDuration;
            // The booking employee caption joins the appointment and provider texts with a space.
            this.lblBookingEmployee.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_Appointment + " " + OPUS.UI.General.Properties.Resources.frmArchiveList_Provider;
            this.lblBWDate.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_LastBW;
            this.lblCity.Text = OPUS.UI.General.Properties.Resources.ResText_City;
            this.lblCompanyName.Text = OPUS.UI.General.Properties.Resources.ResText_CompanyName;
            this.lblCompleted.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_ColCompleted;
            this.lblCPITN.Text = "CPITN";
            this.lblCustomerNo.Text = OPUS.UI.General.Properties.Resources.ResText_PatientNo;
            this.lblPersonalNo.Text = OPUS.UI.General.Properties.Resources.ResText_SSN;
            this.lblDisplayedPersonalNo.Text = OPUS.UI.General.Properties.Resources.ResText_SSN;
            this.lblDMFST.Text = "DMFST";
            this.lblDMFT.Text = "DMFT";
            this.lblDT.Text = "DA";
            this.lblEmail.Text = OPUS.UI.General.Properties.Resources.ResText_Email;
            this.lblEmployeeNo.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_Provider;
            this.lblExaminationDate.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_LastExam;
            this.lblExamined.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_ColExamined;
            this.lblFirstName.Text = OPUS.UI.General.Properties.Resources.ResText_FirstName;
            this.lblFT.Text = "FT";
            // Both guardian captions share one resource text and are told apart by a trailing 1 or
            // 2.
            this.lblGuardianName1.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_Relative + "1";
            this.lblGuardianName2.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_Relative + "2";
            this.lblHome.Text = OPUS.UI.General.Properties.Resources.ResText_Home;
            this.lblLastCariesRisk.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_ColCaries;
            this.lblLastGeneralRisk.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_ColGeneral;
            this.lblLastName.Text = OPUS.UI.General.Properties.Resources.ResText_LastName;
            this.lblLastParodontitisRisk.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_ColPeriodontitis;
            this.lblLastSubscriptionRisk.Text = "Abonnemangsrisk";
            this.lblLastTechnicalRisk.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_ColTechnical;
            this.lblMobile.Text = OPUS.UI.General.Properties.Resources.ResText_Mobile;
            this.lblMT.Text = "MT";
            this.lblNextRecall.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_NextRecall;
            this.lblNotes.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_Notes;
            this.lblOI.Text = "OI";
            this.lblPostalCode.Text = OPUS.UI.General.Properties.Resources.ResText_PostalCode;
            this.lblProfession.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_Profession;
            this.lblRecallBusinessName.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_RecallBusinessName;
            this.lblRecallEmployeeNo.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_RecallProvider;
            this.lblRecallInterval.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_RecallInterval;
            this.lblRecallTag.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_RecallTag;
            this.lblRejected.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_ColRejected;
            this.lblRisk.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_ColRisk;
            this.lblSchedulerText.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_SchedulerText;
            this.lblSchool.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_lblSchool_Text;
            this.lblShowHealthgroup.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_PatientGroup;
            this.lblST.Text = "ST";
            this.lblWork.Text = OPUS.UI.General.Properties.Resources.ResText_Work;
            // New texts
            this.lblBirthDate.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_lblBirthDate;
            this.lblHomeName.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_lblHomeName;
            this.lblSectionName.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_lblSectionName;
            this.lblConnectedCounty.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_lblConnectedCounty;
            this.lblLevel.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_lblLevel;
            this.lblQueueCategory.Text = OPUS.UI.General.Properties.Resources.frmArchiveList_lblQueueCategory;
            this.lblSTBPatientGroup_ID.Text = "STB Patientgrupp";
        }

        /// <summary>
        /// Runs for every detail row. The first pass finds the bottom edge of the lowest non-empty
        /// text box and shortens date values; the second pass gives every text box that height, so
        /// all cells in the row have borders of equal height.
        /// </summary>
        private void detail_BeforePrint(object sender, System.EventArgs e)
        {
            //Set detail height to size of the tallest column       
            this.detail.SizeToFit();
            System.Collections.IEnumerator colIter = this.detail.Controls.GetEnumerator();
            // Only controls whose exact type matches that of txtNotes, a TextBox, are measured and
            // resized.
            System.Type type = this.txtNotes.GetType();
            float top = 0.25f;
            // If every text box in the row is empty, tallest stays 0 and the second pass sets
            // every height to 0.
            float tallest = 0f;
            while (colIter.MoveNext())
            {
                //Set heigt of detail section
                if (colIter.Current.GetType().Equals(type))
                {
                    ActiveReports.TextBox box = (ActiveReports.TextBox)colIter.Current;                    
                    if (string.IsNullOrEmpty(box.Text) == false)
                    {
                        // The bottom edge is Top plus Height after SizeToFit; e.g. a box at Top 0
                        // grown to 0.6 gives 0.6.
                        top = box.Top + box.Height;
                        if (top > tallest)
                        {
                            tallest = top;
                        }
                    }
                }

                //set visible part of date
                ActiveReports.TextBox textBox = colIter.Current as ActiveReports.TextBox;
                // Recall, examination and last BW dates are cut to the date part in the current
                // culture's short format; DateTime.Parse reads the bound text with the current
                // culture and throws if it isn't a date.
                if (textBox.Name == "txtNextRecall"
                    || textBox.Name == "txtExaminationDate"
                    || textBox.Name == "txtBWDate")
                {
                    if (string.IsNullOrEmpty(textBox.Text) == false)
                    {
                        DateTime fullDate = DateTime.Parse(textBox.Text);
                        textBox.Text = fullDate.ToShortDateString();      
                    }                    
                }

                //set visible part of date, time
                if (textBox.Name == "txtBookingDate")
                {
                    // The booking date keeps both the short date and the short time, which is why
                    // its box was made single-line and non-growing in
                    // AdditionsToPropertiesSetInDesigner.
                    if (string.IsNullOrEmpty(textBox.Text) == false)
                    {
                        DateTime bookingDate = DateTime.Parse(textBox.Text);
                        textBox.Text = bookingDate.ToShortDateString() + " " + bookingDate.ToShortTimeString();
                    }
                }

                ActiveReports.TextBox textBoxBirthDate = textBox;
                // The birth date gets the same date-only formatting as the other date columns.
                if (!string.IsNullOrEmpty(textBoxBirthDate.Text)
                    && textBoxBirthDate.Name == "txtBirthDate")
                {
                    DateTime fullDate = DateTime.Parse(textBoxBirthDate.Text);                    
                    textBoxBirthDate.Text = fullDate.ToShortDateString();
                }
            }

            //Set Height on all TextBoxs
            colIter = this.detail.Controls.GetEnumerator();
            // A fresh enumerator is needed because the first one is used up, and heights can only
            // be applied once the tallest is known.
            while (colIter.MoveNext())
            {
                if (colIter.Current.GetType().Equals(type))
                {
                    ((ActiveReports.TextBox)colIter.Current).Height = tallest;
                }
            }
        }

        /// <summary>
        /// Passes disposal straight to the ActiveReport base class.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }
    }
}
