/*
 * Builds a printable permissions report for one user group from a PermissionDS. The constructor
 * stores the dataset and adds the page-header captions. ReportStart then draws the detail section
 * by hand: a bold label for each entity group, a text box for each entity, and check boxes whose
 * layout depends on the entity's permission type and whose ticks depend on the stored permission
 * value. The page footer's BeforePrint fills in the current page number.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.Data.Main;

namespace OPUS.UI.Main.Reports
{
    /// <summary>
    /// Summary description for rptGroupPermissions.
    /// </summary>
    public class rptGroupPermissions : ActiveReport
    {
        /// <summary>
        /// Set once in the constructor and read only in rptPermissions_ReportStart, so the dataset
        /// must already be filled when the report starts.
        /// </summary>
        private PermissionDS _ds;
        private PageHeader pageHeader;
        private Detail detail;
        private PageFooter pageFooter;
        private GroupHeader groupHeaderData;
        private GroupFooter groupFooter1;
        /// <summary>
        /// Designer-placed footer label; its "PageNumber" text is replaced on every page by
        /// pageFooter_BeforePrint.
        /// </summary>
        private Label lblPageNumber;

        public rptGroupPermissions(PermissionDS ds, string userGroupName)
        {
            _ds = ds;
            // Must run before the lines below, because the detail and pageHeader sections they
            // touch are created here.
            InitializeComponent();
            // Lets the detail section grow past its designed 2-inch height to hold the controls
            // added in ReportStart.
            detail.CanGrow = true;

            pageHeader.BackColor = Color.LightGray;

            //Group name
            Label lblGroupName = new Label();
            lblGroupName.Top = 0.2f;
            lblGroupName.Left = 0.2f;
            lblGroupName.Text = Main.Properties.Resources.ResText_UserGroup + ": " + userGroupName;
            lblGroupName.Width = 3.0f;
            pageHeader.Controls.Add(lblGroupName);

            //Permissions
            Label lblPermissions = new Label();
            // Starts the second caption after the first one plus a gap: 0.2 + 3.0 + 0.2 = 3.4
            // inches.
            lblPermissions.Left = lblGroupName.Left + lblGroupName.Width + 0.2f;
            lblPermissions.Top = lblGroupName.Top;
            lblPermissions.Width = 4.0f;
            lblPermissions.Text = Main.Properties.Resources.frmUserGroup_cmdPermissions_Text;
            pageHeader.Controls.Add(lblPermissions);
        }

        private void rptPermissions_ReportStart(object sender, EventArgs e)
        {
            // Margins are set when the report starts, before any section is laid out.
            PageSettings.Margins.Left = 0.2f;
            PageSettings.Margins.Right = 0.1f;
            PageSettings.Margins.Top = 0;

            // controlTop is where the next group label goes, and top is where the next entity line
            // goes; both are in inches and grow down the single detail section.
            float controlTop = 0f;
            float top = 0f;
            foreach (PermissionDS.PermissionEntityGroupRow peg in _ds.PermissionEntityGroup)
            {
                // Groups with ID 8 or 9 get no controls; the height is set to the current layout
                // end, which leaves the layout unchanged.
                if (peg.PermissionEntityGroupID == 8 || peg.PermissionEntityGroupID == 9) { detail.Height = controlTop; continue; }
                
                Label lblName = new Label();
                lblName.Top = controlTop; lblName.Left = 0.2f;
                lblName.Text = peg.Name;
                lblName.Font = new Font("Arial", 10f, FontStyle.Bold);
                lblName.Width = 3.0f;
                detail.Controls.Add(lblName);

                // Entity lines start 0.2 inch below their group label. For example, a first group
                // with two entities puts its label at 0, the entities at 0.2 and 0.45, and ends
                // with top at 0.7.
                top = top + 0.2f;
                foreach (PermissionDS.PermissionEntityRow per in peg.GetPermissionEntityRows())
                {
                    TextBox txtName = new TextBox();
                    // Indents entities to 0.3 inch, so the first check box sits at 0.3 + 3.5 - 0.1
                    // = 3.7 and the boxes after it at 4.5, 5.3 and 6.1.
                    txtName.Top = top; txtName.Left = lblName.Left + 0.1f;
                    txtName.Text = per.Name;
                    txtName.Width = 3.5f;


                    // Every permission row of the entity places its boxes at the entity's Top.
                    foreach (PermissionDS.PermissionRow pr in per.GetPermissionRows())
                    {
                        int permValue = pr.Permission;

                        // All eight boxes are created for each row, but only those added to
                        // detail.Controls below are printed; setting Checked on the others has no
                        // visible effect.
                        CheckBox chkBoxRead = new CheckBox();
                        CheckBox chkBoxFull = new CheckBox();
                        CheckBox chkBoxYes = new CheckBox();
                        CheckBox chkOwn = new CheckBox();
                        CheckBox chkAll = new CheckBox();
                        CheckBox chkBoxCreate = new CheckBox();
                        CheckBox chkBoxModify = new CheckBox();
                        CheckBox chkBoxDelete = new CheckBox();

                        // Each permission type adds its own set of boxes; a type other than 1, 2,
                        // 3, 6 or 7 adds none.
                        if (per.PermissionType_ID == 1)	//CRUD
                        {
                            chkBoxRead.Top = txtName.Top;
                            chkBoxRead.Left = txtName.Left + txtName.Width - 0.1f;
                            chkBoxRead.Width = 2f;
                            chkBoxRead.Text = Main.Properties.Resources.ResText_checkRead;
                            detail.Controls.Add(chkBoxRead);

                            chkBoxFull.Top = txtName.Top;
                            chkBoxFull.Left = chkBoxRead.Left + 0.8f;
                            chkBoxFull.Width = 2f;
                            chkBoxFull.Text = Main.Properties.Resources.ctrlPermissionRow_chkFullControl_Text;
                            detail.Controls.Add(chkBoxFull);
                        }

                        if (per.PermissionType_ID == 2)	//YesNo
                        {
                            chkBoxYes.Top = txtName.Top;
                            chkBoxYes.Left = txtName.Left + txtName.Width - 0.1f;
                            chkBoxYes.Width = 2f;
                            chkBoxYes.Text = Main.Properties.Resources.ResText_checkYes;
                            detail.Controls.Add(chkBoxYes);
                        }
                        
                        if (per.PermissionType_ID == 3) //Own
                        {
                            chkOwn.Top = txtName.Top;
                            chkOwn.Left = txtName.Left + txtName.Width - 0.1f;
                            chkOwn.Width = 2f;
                            chkOwn.Text = Main.Properties.Resources.ctrlPermissionRow_chkOwn_Text;
                            detail.Controls.Add(chkOwn);

                            chkAll.Top = txtName.Top;
                            chkAll.Left = chkOwn.Left + 0.8f;
                            chkAll.Width = 2f;
                            chkAll.Text = Main.Properties.Resources.ctrlPermissionRow_chkAll_Text;
                            detail.Controls.Add(chkAll);
                        }

                        // Four boxes in a row; Delete is given width 1 here.
                        if (per.PermissionType_ID == 6) //ReadCreateModifyDelete
                        {
                            chkBoxRead.Top = txtName.Top;
                            chkBoxRead.Left = txtName.Left + txtName.Width - 0.1f;
                            chkBoxRead.Width = 2f;
                            chkBoxRead.Text = Main.Properties.Resources.ResText_checkRead;
                            detail.Controls.Add(chkBoxRead);

                            chkBoxCreate.Top = txtName.Top;
                            chkBoxCreate.Left = chkBoxRead.Left + 0.8f;
                            chkBoxCreate.Width = 2f;
                            chkBoxCreate.Text = Main.Properties.Resources.ResText_checkCreate;
                            detail.Controls.Add(chkBoxCreate);

                            chkBoxModify.Top = txtName.Top;
                            chkBoxModify.Left = chkBoxCreate.Left + 0.8f;
                            chkBoxModify.Width = 2f;
                            chkBoxModify.Text = Main.Properties.Resources.ResText_checkModify;
                            detail.Controls.Add(chkBoxModify);

                            chkBoxDelete.Top = txtName.Top;
                            chkBoxDelete.Left = chkBoxModify.Left + 0.8f;
                            chkBoxDelete.Width = 1f;
                            chkBoxDelete.Text = OPUS.UI.General.Properties.Resources.cmdDelete_Text.Replace("&", "");
                            detail.Controls.Add(chkBoxDelete);
                        }

                        if (per.PermissionType_ID == 7) //CreateModifyDelete
                        {
                            chkBoxCreate.Top = txtName.Top;
                            chkBoxCreate.Left = txtName.Left + txtName.Width - 0.1f;
                            chkBoxCreate.Width = 2f;
                            chkBoxCreate.Text = Main.Properties.Resources.ResText_checkCreate;
                            detail.Controls.Add(chkBoxCreate);

                            chkBoxModify.Top = txtName.Top;
                            chkBoxModify.Left = chkBoxCreate.Left + 0.8f;
                            chkBoxModify.Width = 2f;
                            chkBoxModify.Text = Main.Properties.Resources.ResText_checkModify;
                            detail.Controls.Add(chkBoxModify);

                            chkBoxDelete.Top = txtName.Top;
                            chkBoxDelete.Left = chkBoxModify.Left + 0.8f;
                            chkBoxDelete.Width = 2f;
                            chkBoxDelete.Text = OPUS.UI.General.Properties.Resources.cmdDelete_Text.Replace("&", "");
                            detail.Controls.Add(chkBoxDelete);
                        }

                        //Set the checkboxes...
                        if (permValue == 1 || permValue == 3 || permValue == 5 || permValue == 7 || permValue == 9 || permValue == 11 || permValue == 13 || permValue == 15 || permValue == 271) chkBoxRead.Checked = true;
                        // Each test, including the Read test above, compares the whole value
                        // against a fixed list. For example, 7 ticks Read, Create and Modify but
                        // not Delete; 15 ticks all four; 271 also ticks Full; 256 ticks only Full;
                        // and a value in no list, such as 16, ticks nothing.
                        if (permValue == 256 || permValue == 271) chkBoxFull.Checked = true;
                        if (permValue == 32) chkBoxYes.Checked = true;
                        // A value of 192 ticks both Own and All.
                        if (permValue == 64 || permValue == 192) chkOwn.Checked = true;
                        if (permValue == 128 || permValue == 192) chkAll.Checked = true;
                        if (permValue == 2 || permValue == 3 || permValue == 6 || permValue == 7 || permValue == 10 || permValue == 11 || permValue == 14 || permValue == 15 || permValue == 271) chkBoxCreate.Checked = true;
                        if (permValue == 4 || permValue == 5 || permValue == 6 || permValue == 7 || permValue == 12 || permValue == 13 || permValue == 14 || permValue == 15 || permValue == 271) chkBoxModify.Checked = true;
                        if (permValue == 8 || permValue == 9 || permValue == 10 || permValue == 11 || permValue == 12 || permValue == 13 || permValue == 14 || permValue == 15 || permValue == 271) chkBoxDelete.Checked = true;
                    }

                    // The text box is added once per entity, after all of that entity's permission
                    // rows.
                    detail.Controls.Add(txtName);

                    // Each entity line takes 0.25 inch.
                    top += 0.25f;
                }
                // The next group label starts where this group's last entity line ended, and the
                // section height follows, so the detail section always covers every control added
                // so far.
                controlTop = top;
                detail.Height = controlTop;
            }
        }

        private void pageFooter_BeforePrint(object sender, EventArgs e)
		{
            // Runs each time the footer prints, so every page shows its own number.
            lblPageNumber.Text = this.PageNumber.ToString();
        }

        /// <summary>
        /// Only forwards to the base class; the controls added at run time are not released here.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }
        #region ActiveReport Designer generated code

		/// <summary>
		/// Creates the sections and adds them in print order: page header, group header on the "Id"
		/// field, detail, group footer, page footer. It also sets the page to 8.5 by 11 inches and
		/// wires the ReportStart and footer BeforePrint handlers that the code above depends on.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptGroupPermissions));
			this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
			this.detail = new DataDynamics.ActiveReports.Detail();
			this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
			this.groupHeaderData = new DataDynamics.ActiveReports.GroupHeader();
			this.groupFooter1 = new DataDynamics.ActiveReports.GroupFooter();
			this.lblPageNumber = new DataDynamics.ActiveReports.Label();
			((System.ComponentModel.ISupportInitialize)(this.lblPageNumber)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// pageHeader
			// 
			this.pageHeader.Height = 0.25F;
			this.pageHeader.Name = "pageHeader";
			// 
			// detail
			// 
			this.detail.ColumnSpacing = 0F;
			this.detail.Height = 2F;
			this.detail.Name = "detail";
			// 
			// pageFooter
			// 
			this.pageFooter.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblPageNumber});
			this.pageFooter.Height = 0.28125F;
			this.pageFooter.Name = "pageFooter";
			this.pageFooter.BeforePrint += new System.EventHandler(this.pageFooter_BeforePrint);
			// 
			// groupHeaderData
			// 
			this.groupHeaderData.CanShrink = true;
			this.groupHeaderData.DataField = "Id";
			this.groupHeaderData.GroupKeepTogether = DataDynamics.ActiveReports.GroupKeepTogether.FirstDetail;
			this.groupHeaderData.Height = 0.25F;
			this.groupHeaderData.KeepTogether = true;
			this.groupHeaderData.Name = "groupHeaderData";
			// 
			// groupFooter1
			// 
			this.groupFooter1.Height = 0.25F;
			this.groupFooter1.Name = "groupFooter1";
			// 
			// lblPageNumber
			// 
			this.lblPageNumber.Height = 0.1979167F;
			this.lblPageNumber.HyperLink = null;
			this.lblPageNumber.Left = 0F;
			this.lblPageNumber.Name = "lblPageNumber";
			this.lblPageNumber.Style = "text-align: center";
			this.lblPageNumber.Text = "PageNumber";
			this.lblPageNumber.Top = 0.083F;
			this.lblPageNumber.Width = 7.49F;
			// 
			// rptGroupPermissions
			// 
			this.MasterReport = false;
			this.PageSettings.PaperHeight = 11F;
			this.PageSettings.PaperWidth = 8.5F;
			this.PrintWidth = 7.489583F;
			this.Sections.Add(this.pageHeader);
			this.Sections.Add(this.groupHeaderData);
			this.Sections.Add(this.detail);
			this.Sections.Add(this.groupFooter1);
			this.Sections.Add(this.pageFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" +
                        "-size: 10pt; color: Black", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" +
                        "ic", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
			this.ReportStart += new System.EventHandler(this.rptPermissions_ReportStart);
			((System.ComponentModel.ISupportInitialize)(this.lblPageNumber)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}
		#endregion
	}
}
