/*
 * Shows businesses from the main web service in a read-only grid, and lets the user switch a
 * business's active flag or open its detail form. The constructor builds the controls, applies
 * translated texts and loads the grid. A content click in the column at index 1 changes the flag
 * through the web service and then reloads the grid. selectedBus and _scrollBarVerticalPosition
 * keep the clicked business and the scroll offset across that reload.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Drawing;

using OPUS.UI.General;
using OPUS.Global;

namespace OPUS.UI.Main
{
    public class frmBusinessArchive : frmBase
    {
        /// <summary>
        /// ActorID of the business last clicked in the toggle column. It is 0 until a click, so the
        /// first load selects no row.
        /// </summary>
        private int selectedBus;
        private int _scrollBarVerticalPosition;

        private System.ComponentModel.IContainer components;
        private OpusDataGridView dgvBusiness;
        private OpusButton cmdRegCard;
        private OpusButton cmdOK;
        
        /// <summary>
        /// InitializeComponent must run first because Translate and FillCboBusiness set properties
        /// on the controls it creates.
        /// </summary>
        public frmBusinessArchive() : base()
        {
            InitializeComponent();
            Translate();
            FillCboBusiness();
        }

        /// <summary>
        /// Binds the grid to a fresh table on every call, so the column setup is repeated each
        /// time.
        /// </summary>
        private void FillCboBusiness()
        {
            DataSet ds = OpusGlobal.Instance().MainWebService.GetBusinessesForArchive();
            dgvBusiness.DataSource = ds.Tables[0];
            dgvBusiness.Columns["ActorID"].Visible = false;
            dgvBusiness.Columns["Active"].HeaderText = OPUS.UI.General.Properties.Resources.ResText_Active;
            dgvBusiness.Columns["Active"].Width = 40;
            dgvBusiness.Columns["CompanyName"].HeaderText = OPUS.UI.General.Properties.Resources.ResText_Business;
            dgvBusiness.Columns["CompanyName"].Width = 250;
            dgvBusiness.Columns["NoEmployees"].HeaderText = OPUS.UI.General.Properties.Resources.ResText_Numbers;
            dgvBusiness.Columns["NoEmployees"].Width = 41;
            // For example, after a click on the row with ActorID 7, the reload finds that row,
            // selects it and makes its company cell current.
            if (selectedBus != 0)
            {
                foreach (DataGridViewRow row in dgvBusiness.Rows)
                {
                    if ((int)row.Cells["ActorID"].Value == selectedBus)
                    {
                        row.Selected = true;
                        dgvBusiness.CurrentCell = row.Cells["CompanyName"];
                        break;
                    }
                }
            }
        }

        private void cmdRegCard_Click(object sender, EventArgs e)
        {
            // MultiSelect is off, so this fails only when no row is selected, and the button then
            // does nothing.
            if (dgvBusiness.SelectedRows.Count == 1)
            {
                BusinessUI busUI = new BusinessUI((int)dgvBusiness.SelectedRows[0].Cells["ActorID"].Value, false);
                busUI.frm.ShowDialog();
            }
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        public override void Translate()
        {
            Text = Main.Properties.Resources.frmEmployeeArchive_cmdBusiness_Tooltip;
            cmdRegCard.Text = Main.Properties.Resources.frmEmployeeArchive_cmdRegCard_Text;
        }

        private void dgvBusiness_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            // RowIndex -1 is the header row, which is skipped.
            if (e.ColumnIndex == 1 && e.RowIndex > -1)
            {
                int noEmp = (int)dgvBusiness.Rows[e.RowIndex].Cells["NoEmployees"].Value;
                bool bActive = (bool)dgvBusiness.Rows[e.RowIndex].Cells["Active"].Value;
                selectedBus = (int)dgvBusiness.Rows[e.RowIndex].Cells["ActorID"].Value;
                // Deactivating an active business asks for confirmation, with the employee count
                // in the question. Activating happens at once and then shows a notice. In both
                // cases !bActive is the new state.
                if (bActive)
                {
                    if (OPUS.UI.General.UserMessage.ShowQuestion(string.Format(OPUS.UI.Main.Properties.Resources.frmBusinessArchive_QuestionBusinessHasEmployees, noEmp)) == DialogResult.Yes)
                    {
                        OpusGlobal.Instance().MainWebService.ActivateBusiness(selectedBus, !bActive);
                    }
                }
                else
                {
                    OpusGlobal.Instance().MainWebService.ActivateBusiness(selectedBus, !bActive);
                    UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmBusinessArchive_BusinessActivationMessage);
                }
                // Rebinding resets the scroll position, so it is saved before the reload and
                // restored after it.
                _scrollBarVerticalPosition = dgvBusiness.FirstDisplayedScrollingRowIndex;
                FillCboBusiness();
                dgvBusiness.FirstDisplayedScrollingRowIndex = _scrollBarVerticalPosition;
            }
        }

        /// <summary>
        /// Disposes the designer components before the base form.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.dgvBusiness = new OpusDataGridView();
            this.cmdRegCard = new OpusButton();
            this.cmdOK = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvBusiness)).BeginInit();
            this.SuspendLayout();
            // 
            // dgvBusiness
            // 
            this.dgvBusiness.AllowUserToAddRows = false;
            this.dgvBusiness.AllowUserToDeleteRows = false;
            this.dgvBusiness.AllowUserToResizeRows = false;
            this.dgvBusiness.Anchor = ((AnchorStyles)((((AnchorStyles.Top | AnchorStyles.Bottom) | AnchorStyles.Left) | AnchorStyles.Right)));
            this.dgvBusiness.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvBusiness.Location = new Point(13, 13);
            this.dgvBusiness.MultiSelect = false;
            this.dgvBusiness.Name = "dgvBusiness";
            this.dgvBusiness.ReadOnly = true;
            this.dgvBusiness.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None;
            this.dgvBusiness.RowHeadersVisible = false;
            this.dgvBusiness.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            this.dgvBusiness.Size = new Size(331, 365);
            this.dgvBusiness.TabIndex = 0;
            this.dgvBusiness.CellContentClick += new DataGridViewCellEventHandler(this.dgvBusiness_CellContentClick);
            // 
            // cmdRegCard
            // 
            this.cmdRegCard.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Left)));
            this.cmdRegCard.BackColor = Color.Transparent;
            this.cmdRegCard.DockingControl = null;
            this.cmdRegCard.Location = new Point(13, 384);
            this.cmdRegCard.Name = "cmdRegCard";
            this.cmdRegCard.Size = new Size(125, 23);
            this.cmdRegCard.TabIndex = 1;
            this.cmdRegCard.Text = "Registerkort";
            this.cmdRegCard.UseVisualStyleBackColor = false;
            this.cmdRegCard.Click += new EventHandler(this.cmdRegCard_Click);
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.cmdOK.BackColor = Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.cmdOK.Location = new Point(269, 384);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new Size(75, 23);
            this.cmdOK.TabIndex = 2;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new EventHandler(this.cmdOK_Click);
            // 
            // frmBusinessArchive
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(356, 415);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdRegCard);
            this.Controls.Add(this.dgvBusiness);
            this.Name = "frmBusinessArchive";
            this.StartPosition = FormStartPosition.CenterParent;
            this.Text = "frmBusinessArchive";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvBusiness)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
