/*
 * Shows a dialog where the user edits the waiting-list note of one ghost booking and saves it
 * through the scheduler web service. The constructor keeps the ID and starting note, builds the
 * controls, then sets translated captions. Load puts the kept note into the text box.
 */
using System;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public class frmWaitingListNote : frmBase
    {
        private readonly int _ghostBookingID;
        private System.ComponentModel.IContainer components;

        public OpusLabel lblWrite;
        public OpusButton cmdClose;
        public OpusButton cmdSave;
        public OpusTextBox txtNote;

        private string _note = "";

        /// <summary>
        /// This constructor leaves the controls unbuilt and the ID at zero.
        /// </summary>
        protected frmWaitingListNote() { }

        public frmWaitingListNote(int ghostBookingID, string note)
        {
            _note = note;

            _ghostBookingID = ghostBookingID;
            InitializeComponent();
            // Must follow InitializeComponent, because Translate writes to the controls that it
            // creates.
            Translate();
        }

        private void cmdSave_Click(object sender, EventArgs e)
        {
            // Whitespace-only text is saved as an empty note. If this call throws, Close is
            // skipped and the dialog stays open.
            OpusGlobal.Instance().SchedulerWebService.UpdateWaitingListNote(_ghostBookingID, txtNote.Text.Trim());
            Close();
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void frmWaitingListNote_Load(object sender, EventArgs e)
        {
            txtNote.Text = _note;
        }

        private void Translate()
        {
            // The label text is the resource string followed by a colon.
            lblWrite.Text = Properties.Resources.frmWaitingListNote_lblWrite_Text + ":";

            cmdClose.Text = GetString("cmdClose_Text", "Close", false);
            cmdSave.Text = GetString("cmdSave_Text", "Save", false);
            Text = Properties.Resources.frmWaitingListNote_Text;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            lblWrite = new OpusLabel();
            cmdClose = new OpusButton();
            cmdSave = new OpusButton();
            txtNote = new OpusTextBox();
            ((System.ComponentModel.ISupportInitialize)errorProvider).BeginInit();
            SuspendLayout();
            // 
            // lblWrite
            // 
            lblWrite.Location = new System.Drawing.Point(11, 12);
            lblWrite.Name = "lblWrite";
            lblWrite.Size = new System.Drawing.Size(377, 16);
            lblWrite.TabIndex = 29;
            lblWrite.Text = @"Write note:";
            // 
            // cmdClose
            // 
            cmdClose.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right);
            cmdClose.BackColor = System.Drawing.Color.Transparent;
            cmdClose.DockingControl = null;
            permissionProvider.SetEntity(cmdClose, OPUS.Main.Entity.None);
            cmdClose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            cmdClose.Location = new System.Drawing.Point(312, 235);
            cmdClose.Name = "cmdClose";
            permissionProvider.SetPermission(cmdClose, OPUS.Main.Permission.None);
            cmdClose.Size = new System.Drawing.Size(76, 24);
            cmdClose.TabIndex = 28;
            cmdClose.Text = @"&Close";
            cmdClose.UseVisualStyleBackColor = false;
            cmdClose.Click += new EventHandler(cmdClose_Click);
            // 
            // cmdSave
            // 
            cmdSave.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right);
            cmdSave.BackColor = System.Drawing.Color.Transparent;
            cmdSave.DockingControl = null;
            permissionProvider.SetEntity(cmdSave, OPUS.Main.Entity.None);
            cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            cmdSave.Location = new System.Drawing.Point(230, 235);
            cmdSave.Name = "cmdSave";
            permissionProvider.SetPermission(cmdSave, OPUS.Main.Permission.None);
            cmdSave.Size = new System.Drawing.Size(76, 24);
            cmdSave.TabIndex = 27;
            cmdSave.Text = @"&Save";
            cmdSave.UseVisualStyleBackColor = false;
            cmdSave.Click += new EventHandler(cmdSave_Click);
            // 
            // txtNote
            // 
            errorProvider.SetAllowEmpty(txtNote, true);
            txtNote.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
            errorProvider.SetFieldType(txtNote, OPUS.UI.General.FieldType.StringField);
            txtNote.Location = new System.Drawing.Point(12, 35);
            errorProvider.SetMaxSize(txtNote, 0);
            errorProvider.SetMinSize(txtNote, 0);
            txtNote.Multiline = true;
            txtNote.Name = "txtNote";
            txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            txtNote.Size = new System.Drawing.Size(376, 194);
            txtNote.TabIndex = 26;
            // 
            // frmWaitingListNote
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(400, 271);
            Controls.Add(lblWrite);
            Controls.Add(cmdClose);
            Controls.Add(cmdSave);
            Controls.Add(txtNote);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frmWaitingListNote";
            Text = @"Write note";
            Load += new EventHandler(frmWaitingListNote_Load);
            ((System.ComponentModel.ISupportInitialize)errorProvider).EndInit();
            ResumeLayout(false);
            PerformLayout();

        }
        #endregion

    }
}
