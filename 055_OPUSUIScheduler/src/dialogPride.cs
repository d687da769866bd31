/*
 * A modal picker for a schedule symbol. Each of its six buttons stores one ePride value in _symbol
 * and sets an OK result. The Delete button stores ePride.None. The caller uses ShowDialog(ref
 * ePride), which blocks until the form closes and then copies the chosen value out. The two
 * provider buttons are shown only when the constructor asks for them, and the group box shrinks
 * when both are hidden.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    internal class dialogPride : OPUS.UI.General.frmBase
    {
        internal OPUS.UI.General.OpusLabel lblPrideFree2Symbol;
        internal OPUS.UI.General.OpusLabel lblPrideFree1;
        internal OPUS.UI.General.OpusLabel lblPrideFree1Symbol;
        internal OPUS.UI.General.OpusLabel lblPrideDentistSymbol;
        internal OPUS.UI.General.OpusLabel lblPride;
        internal OPUS.UI.General.OpusTextBox txtPride;
        internal OPUS.UI.General.OpusGroupBox grpPride;
        public OPUS.UI.General.OpusGroupBox grpLine;
        internal OPUS.UI.General.OpusButton cmdRemove;
        internal OPUS.UI.General.OpusButton cmdFree2;
        internal OPUS.UI.General.OpusButton cmdFree1;
        internal OPUS.UI.General.OpusButton cmdDentist;
        internal OPUS.UI.General.OpusButton cmdProvider1;
        internal OPUS.UI.General.OpusButton cmdProvider2;
        /// <summary>
        /// Holds the last button choice. If the form closes without a button press, it keeps the
        /// enum's default value.
        /// </summary>
        private ePride _symbol;
        /// <summary>
        /// The required designer variable.
        /// </summary>
        private System.ComponentModel.Container components = null;

        public dialogPride(bool showEmployee1, bool showEmployee2)
        {
            // Required to initialize variables
            InitializeComponent();

            //Employee 1 and 2 are for practices that don't have dentists in the schedule
            this.cmdProvider1.Visible = showEmployee1;
            this.cmdProvider2.Visible = showEmployee2;

            // The provider buttons sit at y=120 and y=144, below the divider at y=110. Cutting the
            // group to 113 pixels hides that empty strip.
            if (!showEmployee1 && !showEmployee2)
            {
                this.grpPride.Height = 113;
            }
            Translate();
        }


        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }


        #region Windows Form Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblPrideFree2Symbol = new OPUS.UI.General.OpusLabel();
            this.lblPrideFree1 = new OPUS.UI.General.OpusLabel();
            this.lblPrideFree1Symbol = new OPUS.UI.General.OpusLabel();
            this.lblPrideDentistSymbol = new OPUS.UI.General.OpusLabel();
            this.lblPride = new OPUS.UI.General.OpusLabel();
            this.txtPride = new OPUS.UI.General.OpusTextBox();
            this.grpPride = new OPUS.UI.General.OpusGroupBox();
            this.cmdProvider2 = new OPUS.UI.General.OpusButton();
            this.cmdProvider1 = new OPUS.UI.General.OpusButton();
            this.cmdFree2 = new OPUS.UI.General.OpusButton();
            this.cmdFree1 = new OPUS.UI.General.OpusButton();
            this.cmdDentist = new OPUS.UI.General.OpusButton();
            this.grpLine = new OPUS.UI.General.OpusGroupBox();
            this.cmdRemove = new OPUS.UI.General.OpusButton();
            this.grpPride.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblPrideFree2Symbol
            // 
            this.lblPrideFree2Symbol.Location = new System.Drawing.Point(0, 0);
            this.lblPrideFree2Symbol.Name = "lblPrideFree2Symbol";
            this.lblPrideFree2Symbol.TabIndex = 0;
            // 
            // lblPrideFree1
            // 
            this.lblPrideFree1.Location = new System.Drawing.Point(0, 0);
            this.lblPrideFree1.Name = "lblPrideFree1";
            this.lblPrideFree1.TabIndex = 0;
            // 
            // lblPrideFree1Symbol
            // 
            this.lblPrideFree1Symbol.Location = new System.Drawing.Point(0, 0);
            this.lblPrideFree1Symbol.Name = "lblPrideFree1Symbol";
            this.lblPrideFree1Symbol.TabIndex = 0;
            // 
            // lblPrideDentistSymbol
            // 
            this.lblPrideDentistSymbol.Location = new System.Drawing.Point(0, 0);
            this.lblPrideDentistSymbol.Name = "lblPrideDentistSymbol";
            this.lblPrideDentistSymbol.TabIndex = 0;
            // 
            // lblPride
            // 
            this.lblPride.Location = new System.Drawing.Point(0, 0);
            this.lblPride.Name = "lblPride";
            this.lblPride.TabIndex = 0;
            // 
            // txtPride
            // 
            this.errorProvider.SetAllowEmpty(this.txtPride, true);
            this.errorProvider.SetFieldType(this.txtPride, OPUS.UI.General.FieldType.Regular);
            this.txtPride.Location = new System.Drawing.Point(0, 0);
            this.errorProvider.SetMaxSize(this.txtPride, 0);
            this.errorProvider.SetMinSize(this.txtPride, 0);
            this.txtPride.Name = "txtPride";
            this.txtPride.TabIndex = 0;
            this.txtPride.Text = "";
            // 
            // grpPride
            // 
            this.grpPride.Controls.Add(this.cmdProvider2);
            this.grpPride.Controls.Add(this.cmdProvider1);
            this.grpPride.Controls.Add(this.cmdFree2);
            this.grpPride.Controls.Add(this.cmdFree1);
            this.grpPride.Controls.Add(this.cmdDentist);
            this.grpPride.Controls.Add(this.grpLine);
            this.grpPride.Location = new System.Drawing.Point(16, 8);
            this.grpPride.Name = "grpPride";
            this.grpPride.Size = new System.Drawing.Size(56, 173);
            this.grpPride.TabIndex = 30;
            this.grpPride.TabStop = false;
            // 
            // cmdProvider2
            // 
            this.cmdProvider2.BackColor = System.Drawing.Color.Transparent;
            this.cmdProvider2.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdProvider2, OPUS.Main.Entity.ALL);
            this.cmdProvider2.Location = new System.Drawing.Point(16, 144);
            this.cmdProvider2.Name = "cmdProvider2";
            this.permissionProvider.SetPermission(this.cmdProvider2, OPUS.Main.Permission.NONE);
            this.cmdProvider2.Size = new System.Drawing.Size(24, 23);
            this.cmdProvider2.TabIndex = 154;
            this.cmdProvider2.Text = "?";
            this.cmdProvider2.Click += new System.EventHandler(this.cmdProvider2_Click);
            // 
            // cmdProvider1
            // 
            this.cmdProvider1.BackColor = System.Drawing.Color.Transparent;
            this.cmdProvider1.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdProvider1, OPUS.Main.Entity.ALL);
            this.cmdProvider1.Location = new System.Drawing.Point(16, 120);
            this.cmdProvider1.Name = "cmdProvider1";
            this.permissionProvider.SetPermission(this.cmdProvider1, OPUS.Main.Permission.NONE);
            this.cmdProvider1.Size = new System.Drawing.Size(24, 23);
            this.cmdProvider1.TabIndex = 153;
            this.cmdProvider1.Text = "*";
            this.cmdProvider1.Click += new System.EventHandler(this.cmdProvider1_Click);
            // 
            // cmdFree2
            // 
            this.cmdFree2.BackColor = System.Drawing.Color.Transparent;
            this.cmdFree2.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdFree2, OPUS.Main.Entity.ALL);
            this.cmdFree2.Location = new System.Drawing.Point(16, 80);
            this.cmdFree2.Name = "cmdFree2";
            this.permissionProvider.SetPermission(this.cmdFree2, OPUS.Main.Permission.NONE);
            this.cmdFree2.Size = new System.Drawing.Size(24, 23);
            this.cmdFree2.TabIndex = 152;
            this.cmdFree2.Text = "+";
            this.cmdFree2.Click += new System.EventHandler(this.cmdFree2_Click);
            // 
            // cmdFree1
            // 
            this.cmdFree1.BackColor = System.Drawing.Color.Transparent;
            this.cmdFree1.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdFree1, OPUS.Main.Entity.ALL);
            this.cmdFree1.Location = new System.Drawing.Point(16, 48);
            this.cmdFree1.Name = "cmdFree1";
            this.permissionProvider.SetPermission(this.cmdFree1, OPUS.Main.Permission.NONE);
            this.cmdFree1.Size = new System.Drawing.Size(24, 23);
            this.cmdFree1.TabIndex = 151;
            this.cmdFree1.Text = ".";
            this.cmdFree1.Click += new System.EventHandler(this.cmdFree1_Click);
            // 
            // cmdDentist
            // 
            this.cmdDentist.BackColor = System.Drawing.Color.Transparent;
            this.cmdDentist.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdDentist, OPUS.Main.Entity.ALL);
            this.cmdDentist.Location = new System.Drawing.Point(16, 16);
            this.cmdDentist.Name = "cmdDentist";
            this.permissionProvider.SetPermission(this.cmdDentist, OPUS.Main.Permission.NONE);
            this.cmdDentist.Size = new System.Drawing.Size(24, 23);
            this.cmdDentist.TabIndex = 150;
            this.cmdDentist.Text = "/";
            this.cmdDentist.Click += new System.EventHandler(this.cmdDentist_Click);
            // 
            // grpLine
            // 
            this.grpLine.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.grpLine.Font = new System.Drawing.Font("Arial", 8F);
            this.grpLine.ForeColor = System.Drawing.SystemColors.ControlText;
            this.grpLine.Location = new System.Drawing.Point(8, 110);
            this.grpLine.Name = "grpLine";
            this.grpLine.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.grpLine.Size = new System.Drawing.Size(38, 5);
            this.grpLine.TabIndex = 149;
            this.grpLine.TabStop = false;
            // 
            // cmdRemove
            // 
            this.cmdRemove.BackColor = System.Drawing.Color.Transparent;
            this.cmdRemove.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdRemove, OPUS.Main.Entity.ALL);
            this.cmdRemove.Location = new System.Drawing.Point(10, 184);
            this.cmdRemove.Name = "cmdRemove";
            this.permissionProvider.SetPermission(this.cmdRemove, OPUS.Main.Permission.NONE);
            this.cmdRemove.Size = new System.Drawing.Size(64, 23);
            this.cmdRemove.TabIndex = 153;
            this.cmdRemove.Text = "Delete";
            this.cmdRemove.Click += new System.EventHandler(this.cmdRemove_Click);
            // 
            // frmPride
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(84, 216);
            this.Controls.Add(this.cmdRemove);
            this.Controls.Add(this.grpPride);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPride";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Pride";
            this.grpPride.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion



        /// <summary>
        /// Replaces the designer's fixed captions with localized text. Any failure is swallowed, so
        /// "Delete" and "Pride" stay as the fallback captions.
        /// </summary>
        private void Translate()
        {
            try
            {
                this.cmdRemove.Text = GetString("cmdDelete_Text", "Delete", false);
                this.Text = Properties.Resources.frmPride_Text; 
            }
            catch{}
        }

        private void cmdDentist_Click(object sender, EventArgs e)
        {
            // Setting DialogResult on a modally shown form closes it, so the click both records
            // the choice and ends ShowDialog.
            _symbol = ePride.Dentist;
            this.DialogResult = DialogResult.OK;
        }

        private void cmdFree1_Click(object sender, EventArgs e)
        {
            _symbol = ePride.Free1;
            this.DialogResult = DialogResult.OK;
        }

        private void cmdFree2_Click(object sender, EventArgs e)
        {
            _symbol = ePride.Free2;
            this.DialogResult = DialogResult.OK;
        }

        private void cmdProvider1_Click(object sender, EventArgs e)
        {
            _symbol = ePride.Provider1;
            this.DialogResult = DialogResult.OK;
        }

        private void cmdProvider2_Click(object sender, EventArgs e)
        {
            _symbol = ePride.Provider2;
            this.DialogResult = DialogResult.OK;
        }

        private void cmdRemove_Click(object sender, EventArgs e)
        {
            _symbol = ePride.None;
            this.DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// This is a new overload, not an override. It runs the base modal loop and then writes
        /// _symbol back through the ref parameter. A close without a button leaves the symbol at
        /// its default value.
        /// </summary>
        public DialogResult ShowDialog(ref ePride symbol)
        {
            base.ShowDialog();
            symbol = _symbol;
            return this.DialogResult;
        }
    }
}
