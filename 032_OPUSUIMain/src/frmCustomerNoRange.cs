/*
 * Windows Forms dialog where the active employee sets their own minimum and maximum number range,
 * or picks another provider whose range is used instead. On load it fetches the CustomerNoRange
 * table from the main web service and follows UseEmployee_ID redirects, starting at the active
 * employee, to fill the text boxes, the provider combo and the read-only range labels. Changing
 * the combo shows that provider's range and locks the own-range group. OK validates the input and
 * sends a single row for the active employee to SaveCustomerNoRange. Both handlers read _dsCNR,
 * which only the Load handler assigns.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public class frmCustomerNoRange : frmBase
    {
        /// <summary>
        /// Holds the table "CustomerNoRange", looked up by Employee_ID, with MinNo, MaxNo and
        /// UseEmployee_ID columns.
        /// </summary>
        DataSet _dsCNR;
        /// <summary>
        /// Set while the combo is being filled so that cboProvider_SelectedValueChanged skips its
        /// work before _dsCNR is loaded.
        /// </summary>
        bool _bLoading;
        private System.ComponentModel.IContainer components;
        public OpusButton cmdCancel;
        public OpusButton cmdOK;
        private GroupBox grpBxNumberRange;
        private OpusLabel lblCaution;
        private OpusTextBox txtRangeEnd;
        private OpusTextBox txtRangeStart;
        private OpusLabel lblNotes2;
        private Label lblFrom;
        private Label lblTo;
        private OpusLabel lblNotes1;
        private GroupBox grpBoxRespEmployee;
        private OpusComboBox cboProvider;
        private Label lblRespRangeFrom;
        private Label lblRespRangeTo;
        private Label lblFromProv;
        private Label lblToProv;
        private OpusLabel lblNotes3;
        private Label lblHeader;
        private Label lblActiveActor;
        /// <summary>
        /// Field initializers run before the constructor body, so the global active employee must
        /// already be set when this form is constructed.
        /// </summary>
        string _strDisplayActiveEmployee = OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo +
            " " + OpusGlobal.Instance().ActiveEmployee.DisplayedTitleFirstNameLastName;
            
        public frmCustomerNoRange()
        {
            InitializeComponent();
            // Runs after InitializeComponent so that the resource strings replace the designer's
            // default texts.
            Translate();
        }

        private void Translate()
        {
            this.lblHeader.Text = Resources.frmCustomerNoRange_lblHeader;
            this.lblActiveActor.Text = _strDisplayActiveEmployee;
            this.lblFrom.Text = Resources.frmSMSListReceived_lblFrom_Text;
            this.lblFromProv.Text = Resources.frmSMSListReceived_lblFrom_Text;
            this.lblTo.Text = Resources.frmSMSListReceived_lblTo_Text;
            this.lblToProv.Text = Resources.frmSMSListReceived_lblTo_Text;
            this.grpBxNumberRange.Text = Resources.frmCustomerNoRange_grpBxNumberRange;
            this.grpBoxRespEmployee.Text = Resources.frmCustomerNoRange_grpBoxRespEmployee;
            
            this.cmdOK.Text = General.Properties.Resources.cmdOK_Text;
            this.cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
            // The "<<" prefix points the caution at the text boxes to its left.
            this.lblCaution.Text = "<<" + Resources.frmCustomerNoRange_lblCaution_Text;
            this.Text = Resources.frmCustomerNoRange_Text_Text;
            this.lblNotes1.Text = Resources.frmCustomerNoRange_lblNotes1;
            this.lblNotes2.Text = Resources.frmCustomerNoRange_lblNotes2;
            this.lblNotes3.Text = Resources.frmCustomerNoRange_lblNotes3;
        }
        private void cmdCancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }
        private void cmdOK_Click(object sender, EventArgs e)
        {
            try
            {
                int iFrom = 0;
                int iTo = 0;
                bool bAllow = false;
                
                // Both boxes empty is accepted and clears the range. One empty and one filled
                // fails TryParse and shows the not-a-number warning. Both bounds must be positive
                // and strictly ordered, so 100 to 100 gets the low-greater-than-high warning, and
                // 0 to 50 gets the less-than-zero warning.
                if (txtRangeStart.Text == "" && txtRangeEnd.Text == "")
                    bAllow = true;
                else if (!(int.TryParse(txtRangeStart.Text,out iFrom) && int.TryParse(txtRangeEnd.Text,out iTo)))
                    UserMessage.ShowWarning(Resources.frmCustomerNoRange_errNAN);
                else if (iFrom > 0 && iTo > 0)
                    if (iTo > iFrom)
                        bAllow = true;
                    else
                        UserMessage.ShowWarning(Resources.frmCustomerNoRange_errLowGreaterThanHigh);
                else
                    UserMessage.ShowWarning(Resources.frmCustomerNoRange_errLessThanZero);

                if (bAllow)
                {
                    // Reuses the active employee's existing row if there is one. Otherwise NewRow
                    // builds a row with the table's schema, which is not added to the table and is
                    // only sent to the service.
                    DataRow[] dr = _dsCNR.Tables["CustomerNoRange"].Select("Employee_ID = " + OpusGlobal.Instance().ActiveEmployee.ActorID);
                    DataRow drLocal;

                    if (dr == null || dr.Length == 0)
                        drLocal = _dsCNR.Tables["CustomerNoRange"].NewRow();
                    else
                        drLocal = dr[0];

                    // int.Parse here only sees text that already passed TryParse, because a mix of
                    // empty and filled boxes never reaches this block.
                    if (txtRangeStart.TextLength == 0)
                        drLocal["MinNo"] = System.DBNull.Value;
                    else
                        drLocal["MinNo"] = int.Parse(txtRangeStart.Text);

                    if (txtRangeEnd.TextLength == 0)
                        drLocal["MaxNo"] = System.DBNull.Value;
                    else
                        drLocal["MaxNo"] = int.Parse(txtRangeEnd.Text);

                    // Combo indexes 0 and 1 count as no responsible provider and store DBNull, the
                    // same rule cboProvider_SelectedValueChanged uses to re-enable the own range.
                    if (cboProvider.SelectedIndex > 1)
                        drLocal["UseEmployee_ID"] = (int)cboProvider.SelectedValue;
                    else
                        drLocal["UseEmployee_ID"] = System.DBNull.Value;

                    drLocal["Employee_ID"] = OpusGlobal.Instance().ActiveEmployee.ActorID;
                    // The form closes only after the save returns; if it throws, HandleError runs
                    // and the dialog stays open.
                    OpusGlobal.Instance().MainWebService.SaveCustomerNoRange(drLocal);
                    this.Close();
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        private void frmCustomerNoRange_Load(object sender, EventArgs e)
        {
            try
            {
                OpusGlobal.Instance();

                int iActiveEmployee = OpusGlobal.Instance().ActiveEmployee.ActorID;
                int iEmployee = iActiveEmployee;
                int iUseEmployee = iActiveEmployee;

                // The combo is filled before _dsCNR exists, so the flag keeps the
                // SelectedValueChanged handler from querying a null data set.
                _bLoading = true;
                LoadComboBox.LoadCboEmployee(ref cboProvider,0,true,false,true,false);
                cboProvider.SelectedIndex = -1;
                _bLoading = false;

                _dsCNR = OpusGlobal.Instance().MainWebService.GetCustomerNoRange();
                bool bFound = false;
                // Starts with the active employee so that a redirect pointing back to them stops
                // the walk.
                HashSet<int> visited = new HashSet<int>();
                visited.Add(iActiveEmployee);

                // Follows the UseEmployee_ID chain from the active provider until it reaches a row
                // with no redirect, a redirect to itself, a negative one, or a redirect to a provider
                // already passed in the chain. For example, A→B with
                // B→null ends on B, and B's range is the one used.
                while (!bFound)
                {
                    // No row for the current employee ends the walk with empty fields. If this
                    // happens after a redirect, iUseEmployee still names that provider.
                    DataRow[] dr = _dsCNR.Tables["CustomerNoRange"].Select("Employee_ID = " + iEmployee);

                    if (dr == null || dr.Length == 0)
                    {
                        bFound = true;
                        cboProvider.SelectedIndex = -1;
                        txtRangeStart.Text = "";
                        txtRangeEnd.Text = "";
                        lblRespRangeFrom.Text = "";
                        lblRespRangeTo.Text = "";
                    }
                    else if (dr[0]["UseEmployee_ID"] == System.DBNull.Value || (int)dr[0]["UseEmployee_ID"] == (int)dr[0]["Employee_ID"] || (int)dr[0]["UseEmployee_ID"] < 0)
                    {
                        bFound = true;
                        cboProvider.SelectedIndex = -1;
                        txtRangeStart.Text = dr[0]["MinNo"].ToString();
                        txtRangeEnd.Text = dr[0]["MaxNo"].ToString();
                        lblRespRangeFrom.Text = "";
                        lblRespRangeTo.Text = "";
                    }
                    else if (!visited.Add((int)dr[0]["UseEmployee_ID"]))
                    {
                        bFound = true;
                    }
                    else
                    {
                        iEmployee = (int)dr[0]["UseEmployee_ID"];
                        iUseEmployee = iEmployee;
                    }
                }

                // True only if at least one redirect was followed. The combo then shows the final
                // provider, the labels show its range, and the text boxes show the active
                // employee's own stored values, read-only.
                if (iUseEmployee != iActiveEmployee)
                {
                    cboProvider.SelectedValue = iUseEmployee;
                    
                    DataRow[] dr1 = _dsCNR.Tables["CustomerNoRange"].Select("Employee_ID = " + iUseEmployee);
                        
                    // The final provider may have no row (the empty-result branch of the walk), in
                    // which case the labels stay blank.
                    if (dr1 != null && dr1.Length > 0)
                    {
                        lblRespRangeFrom.Text = dr1[0]["MinNo"].ToString();
                        lblRespRangeTo.Text = dr1[0]["MaxNo"].ToString();
                    }

                    // A row for the active employee exists here, because the walk could only move
                    // past them by reading their UseEmployee_ID.
                    DataRow[] dr = _dsCNR.Tables["CustomerNoRange"].Select("Employee_ID = " + iActiveEmployee);

                    txtRangeStart.Text = dr[0]["MinNo"].ToString();
                    txtRangeEnd.Text = dr[0]["MaxNo"].ToString();
                    grpBxNumberRange.Enabled = false;
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        private void cboProvider_SelectedValueChanged(object sender, EventArgs e)
        {
            try
            {
                // The else below belongs to the inner if, so nothing happens at all while
                // _bLoading is true.
                if (!_bLoading)
                    if (cboProvider.SelectedIndex == 0 || cboProvider.SelectedIndex == 1 || (int)cboProvider.SelectedValue == OpusGlobal.Instance().ActiveEmployee.ActorID)
                    {
                        grpBxNumberRange.Enabled = true;
                        lblRespRangeFrom.Text = "";
                        lblRespRangeTo.Text = "";
                    }
                    else
                    {
                        // Reads SelectedValue as an int employee id to find that provider's row.
                        DataRow[] dr = _dsCNR.Tables["CustomerNoRange"].Select("Employee_ID = " + (int)cboProvider.SelectedValue);

                        if (dr == null || dr.Length == 0)
                        {
                            lblRespRangeFrom.Text = "";
                            lblRespRangeTo.Text = "";
                        }
                        else
                        {
                            if (dr[0]["MinNo"] == System.DBNull.Value)
                                lblRespRangeFrom.Text = "";
                            else
                                lblRespRangeFrom.Text = dr[0]["MinNo"].ToString();

                            if (dr[0]["MaxNo"] == System.DBNull.Value)
                                lblRespRangeTo.Text = "";
                            else
                                lblRespRangeTo.Text = dr[0]["MaxNo"].ToString();

                            // The own-range group is disabled only when the chosen provider has a
                            // row. If there is none, the labels are cleared and the group keeps
                            // its current state.
                            grpBxNumberRange.Enabled = false;
                        }
                    }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
        /// <summary>
        /// Releases designer components when disposing explicitly, then lets frmBase dispose the
        /// rest.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
                components.Dispose();
            base.Dispose(disposing);
        }
        /// <summary>
        /// Designer layout. errorProvider is not declared in this class; it marks both range boxes
        /// and the combo as optional integer fields. Cancel carries DialogResult.Cancel, and Load
        /// is wired to frmCustomerNoRange_Load here.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmCustomerNoRange));
            this.cmdCancel = new OpusButton();
            this.cmdOK = new OpusButton();
            this.grpBxNumberRange = new GroupBox();
            this.lblNotes1 = new OpusLabel();
            this.lblNotes2 = new OpusLabel();
            this.lblCaution = new OpusLabel();
            this.txtRangeEnd = new OpusTextBox();
            this.txtRangeStart = new OpusTextBox();
            this.lblFrom = new Label();
            this.lblTo = new Label();
            this.grpBoxRespEmployee = new GroupBox();
            this.lblNotes3 = new OpusLabel();
            this.lblFromProv = new Label();
            this.lblToProv = new Label();
            this.lblRespRangeTo = new Label();
            this.lblRespRangeFrom = new Label();
            this.cboProvider = new OpusComboBox();
            this.lblHeader = new Label();
            this.lblActiveActor = new Label();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpBxNumberRange.SuspendLayout();
            this.grpBoxRespEmployee.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.cmdCancel.BackColor = Color.Transparent;
            this.cmdCancel.Cursor = Cursors.Default;
            this.cmdCancel.DialogResult = DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.Font = new Font("Microsoft Sans Serif", 8.25F);
            this.cmdCancel.ForeColor = SystemColors.ControlText;
            this.cmdCancel.Location = new Point(397, 413);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.RightToLeft = RightToLeft.No;
            this.cmdCancel.Size = new Size(75, 23);
            this.cmdCancel.TabIndex = 7;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new EventHandler(this.cmdCancel_Click);
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.cmdOK.BackColor = Color.Transparent;
            this.cmdOK.Cursor = Cursors.Default;
            this.cmdOK.DockingControl = null;
            this.cmdOK.Font = new Font("Microsoft Sans Serif", 8.25F);
            this.cmdOK.ForeColor = SystemColors.ControlText;
            this.cmdOK.Location = new Point(317, 413);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.RightToLeft = RightToLeft.No;
            this.cmdOK.Size = new Size(75, 23);
            this.cmdOK.TabIndex = 6;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new EventHandler(this.cmdOK_Click);
            // 
            // grpBxNumberRange
            // 
            this.grpBxNumberRange.BackColor = Color.Transparent;
            this.grpBxNumberRange.Controls.Add(this.lblNotes1);
            this.grpBxNumberRange.Controls.Add(this.lblNotes2);
            this.grpBxNumberRange.Controls.Add(this.lblCaution);
            this.grpBxNumberRange.Controls.Add(this.txtRangeEnd);
            this.grpBxNumberRange.Controls.Add(this.txtRangeStart);
            this.grpBxNumberRange.Controls.Add(this.lblFrom);
            this.grpBxNumberRange.Controls.Add(this.lblTo);
            this.grpBxNumberRange.Location = new Point(12, 74);
            this.grpBxNumberRange.Name = "grpBxNumberRange";
            this.grpBxNumberRange.Size = new Size(460, 174);
            this.grpBxNumberRange.TabIndex = 15;
            this.grpBxNumberRange.TabStop = false;
            this.grpBxNumberRange.Text = "Set patientnumber range";
            // 
            // lblNotes1
            // 
            this.lblNotes1.Location = new Point(12, 79);
            this.lblNotes1.Name = "lblNotes1";
            this.lblNotes1.Size = new Size(435, 47);
            this.lblNotes1.TabIndex = 21;
            this.lblNotes1.Text = resources.GetString("lblNotes1.Text");
            // 
            // lblNotes2
            // 
            this.lblNotes2.Location = new Point(12, 126);
            this.lblNotes2.Name = "lblNotes2";
            this.lblNotes2.Size = new Size(435, 34);
            this.lblNotes2.TabIndex = 20;
            this.lblNotes2.Text = "Note: It is fully possible to use a patientnumber range already in use by another provider. Separate ranges may offer a better overview.";
            // 
            // lblCaution
            // 
            this.lblCaution.ForeColor = Color.Red;
            this.lblCaution.Location = new Point(197, 46);
            this.lblCaution.Name = "lblCaution";
            this.lblCaution.Size = new Size(280, 16);
            this.lblCaution.TabIndex = 17;
            this.lblCaution.Text = "<< This should only be edited by system administrator";
            // 
            // txtRangeEnd
            // 
            this.errorProvider.SetAllowEmpty(this.txtRangeEnd, true);
            this.errorProvider.SetFieldType(this.txtRangeEnd, FieldType.Integer);
            this.txtRangeEnd.Location = new Point(106, 44);
            this.errorProvider.SetMaxSize(this.txtRangeEnd, 0);
            this.errorProvider.SetMinSize(this.txtRangeEnd, 0);
            this.txtRangeEnd.Name = "txtRangeEnd";
            this.txtRangeEnd.Size = new Size(85, 20);
            this.txtRangeEnd.TabIndex = 15;
            // 
            // txtRangeStart
            // 
            this.errorProvider.SetAllowEmpty(this.txtRangeStart, true);
            this.errorProvider.SetFieldType(this.txtRangeStart, FieldType.Integer);
            this.txtRangeStart.Location = new Point(12, 44);
            this.errorProvider.SetMaxSize(this.txtRangeStart, 0);
            this.errorProvider.SetMinSize(this.txtRangeStart, 0);
            this.txtRangeStart.Name = "txtRangeStart";
            this.txtRangeStart.Size = new Size(85, 20);
            this.txtRangeStart.TabIndex = 14;
            // 
            // lblFrom
            // 
            this.lblFrom.Location = new Point(12, 28);
            this.lblFrom.Name = "lblFrom";
            this.lblFrom.Size = new Size(85, 16);
            this.lblFrom.TabIndex = 19;
            this.lblFrom.Text = "From";
            // 
            // lblTo
            // 
            this.lblTo.Location = new Point(106, 28);
            this.lblTo.Name = "lblTo";
            this.lblTo.Size = new Size(85, 16);
            this.lblTo.TabIndex = 18;
            this.lblTo.Text = "To";
            // 
            // grpBoxRespEmployee
            // 
            this.grpBoxRespEmployee.BackColor = Color.Transparent;
            this.grpBoxRespEmployee.Controls.Add(this.lblNotes3);
            this.grpBoxRespEmployee.Controls.Add(this.lblFromProv);
            this.grpBoxRespEmployee.Controls.Add(this.lblToProv);
            this.grpBoxRespEmployee.Controls.Add(this.lblRespRangeTo);
            this.grpBoxRespEmployee.Controls.Add(this.lblRespRangeFrom);
            this.grpBoxRespEmployee.Controls.Add(this.cboProvider);
            this.grpBoxRespEmployee.Location = new Point(12, 269);
            this.grpBoxRespEmployee.Name = "grpBoxRespEmployee";
            this.grpBoxRespEmployee.Size = new Size(460, 131);
            this.grpBoxRespEmployee.TabIndex = 16;
            this.grpBoxRespEmployee.TabStop = false;
            this.grpBoxRespEmployee.Text = "Set responsible provider";
            // 
            // lblNotes3
            // 
            this.lblNotes3.Location = new Point(12, 75);
            this.lblNotes3.Name = "lblNotes3";
            this.lblNotes3.Size = new Size(435, 39);
            this.lblNotes3.TabIndex = 22;
            this.lblNotes3.Text = "Note: OPUS will assign selected provider as responsible provider for all new patients registered. (by active provider) The selected  providers patientnumber range will be used.";
            // 
            // lblFromProv
            // 
            this.lblFromProv.Location = new Point(265, 22);
            this.lblFromProv.Name = "lblFromProv";
            this.lblFromProv.Size = new Size(85, 16);
            this.lblFromProv.TabIndex = 21;
            this.lblFromProv.Text = "From";
            // 
            // lblToProv
            // 
            this.lblToProv.Location = new Point(362, 22);
            this.lblToProv.Name = "lblToProv";
            this.lblToProv.Size = new Size(85, 16);
            this.lblToProv.TabIndex = 20;
            this.lblToProv.Text = "To";
            // 
            // lblRespRangeTo
            // 
            this.lblRespRangeTo.BackColor = Color.White;
            this.lblRespRangeTo.Location = new Point(362, 38);
            this.lblRespRangeTo.Name = "lblRespRangeTo";
            this.lblRespRangeTo.Size = new Size(85, 20);
            this.lblRespRangeTo.TabIndex = 9;
            this.lblRespRangeTo.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // lblRespRangeFrom
            // 
            this.lblRespRangeFrom.BackColor = Color.White;
            this.lblRespRangeFrom.Location = new Point(265, 38);
            this.lblRespRangeFrom.Name = "lblRespRangeFrom";
            this.lblRespRangeFrom.Size = new Size(85, 20);
            this.lblRespRangeFrom.TabIndex = 8;
            this.lblRespRangeFrom.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // cboProvider
            // 
            this.errorProvider.SetAllowEmpty(this.cboProvider, true);
            this.cboProvider.DropDownHeight = 60;
            this.cboProvider.DropDownStyle = ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboProvider, FieldType.Integer);
            this.cboProvider.FormattingEnabled = true;
            this.cboProvider.IntegralHeight = false;
            this.cboProvider.Location = new Point(12, 37);
            this.errorProvider.SetMaxSize(this.cboProvider, 0);
            this.errorProvider.SetMinSize(this.cboProvider, 0);
            this.cboProvider.Name = "cboProvider";
            this.cboProvider.Size = new Size(232, 21);
            this.cboProvider.TabIndex = 7;
            this.cboProvider.SelectedValueChanged += new EventHandler(this.cboProvider_SelectedValueChanged);
            // 
            // lblHeader
            // 
            this.lblHeader.BackColor = Color.Transparent;
            this.lblHeader.Location = new Point(12, 18);
            this.lblHeader.Name = "lblHeader";
            this.lblHeader.Size = new Size(435, 16);
            this.lblHeader.TabIndex = 17;
            this.lblHeader.Text = "Set patientnumberrange and responsible provider for : ";
            // 
            // lblActiveActor
            // 
            this.lblActiveActor.BackColor = Color.Transparent;
            this.lblActiveActor.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.lblActiveActor.Location = new Point(12, 46);
            this.lblActiveActor.Name = "lblActiveActor";
            this.lblActiveActor.Size = new Size(435, 16);
            this.lblActiveActor.TabIndex = 18;
            this.lblActiveActor.Text = "ActiveActor: ";
            // 
            // frmCustomerNoRange
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(483, 448);
            this.Controls.Add(this.lblActiveActor);
            this.Controls.Add(this.lblHeader);
            this.Controls.Add(this.grpBoxRespEmployee);
            this.Controls.Add(this.grpBxNumberRange);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOK);
            this.FormBorderStyle = FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmCustomerNoRange";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Patientnumber range";
            this.Load += new EventHandler(this.frmCustomerNoRange_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpBxNumberRange.ResumeLayout(false);
            this.grpBxNumberRange.PerformLayout();
            this.grpBoxRespEmployee.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
