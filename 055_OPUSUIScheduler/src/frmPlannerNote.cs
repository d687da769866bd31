// The planner note dialog of PlannerNoteUI, built like
// this part's frmBookingCategory. Its controls are public for PlannerNoteUI, which binds the note's text and date,
// shows the resource or employee, and enables the buttons; the buttons' clicks are handed on as events.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public class frmPlannerNote : frmBase
    {
        public OpusTextBox txtNote;
        public OpusLabel lblDate;
        public OpusLabel lblDateData;
        public OpusLabel lblResource;
        public OpusLabel lblResourceData;
        public OpusButton cmdSave;
        public OpusButton cmdClose;
        public OpusButton cmdNew;
        public OpusButton cmdDelete;

        public event EventHandler Save_Click;
        public event EventHandler Close_Click;
        public event EventHandler New_Click;
        public event EventHandler Delete_Click;

        public frmPlannerNote()
        {
            InitializeComponent();
            Translate();
        }

        private void InitializeComponent()
        {
            this.lblDate = new OpusLabel();
            this.lblDateData = new OpusLabel();
            this.lblResource = new OpusLabel();
            this.lblResourceData = new OpusLabel();
            this.txtNote = new OpusTextBox();
            this.cmdNew = new OpusButton();
            this.cmdSave = new OpusButton();
            this.cmdDelete = new OpusButton();
            this.cmdClose = new OpusButton();
            ((ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            this.errorProvider.ValidateOnLeave = false;
            this.lblDate.SetBounds(8, 10, 80, 18);
            this.lblDateData.SetBounds(92, 10, 200, 18);
            this.lblResource.SetBounds(8, 32, 80, 18);
            this.lblResourceData.SetBounds(92, 32, 200, 18);
            this.txtNote.SetBounds(8, 56, 360, 150);
            this.txtNote.Multiline = true;
            this.txtNote.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.txtNote.Name = "txtNote";
            int x = 8;
            foreach (OpusButton b in new[] { this.cmdNew, this.cmdSave, this.cmdDelete, this.cmdClose })
            {
                b.SetBounds(x, 214, 86, 24);
                b.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
                x += 92;
            }
            this.cmdNew.Text = "&New";
            this.cmdNew.Click += new EventHandler(this.cmdNew_Click);
            this.cmdSave.Text = "&Save";
            this.cmdSave.Click += new EventHandler(this.cmdSave_Click);
            this.cmdDelete.Text = "&Delete";
            this.cmdDelete.Click += new EventHandler(this.cmdDelete_Click);
            this.cmdClose.Text = "&Close";
            this.cmdClose.Click += new EventHandler(this.cmdClose_Click);
            this.ClientSize = new Size(376, 246);
            this.Controls.AddRange(new Control[] { this.lblDate, this.lblDateData, this.lblResource, this.lblResourceData, this.txtNote,
                this.cmdNew, this.cmdSave, this.cmdDelete, this.cmdClose });
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = FormStartPosition.CenterParent;
            this.Name = "frmPlannerNote";
            ((ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
        }

        public override void Translate()
        {
            this.Text = Properties.Resources.frmPlannerNote_Text;
            this.lblDate.Text = GetString("ResText_Date", "Date", false) + ":";
            this.lblResource.Text = GetString("ResText_Resource", "Resource", false) + ":";
            this.cmdNew.Text = GetString("cmdNew_Text", "&New", false);
            this.cmdSave.Text = GetString("cmdSave_Text", "&Save", false);
            this.cmdDelete.Text = GetString("cmdDelete_Text", "&Delete", false);
            this.cmdClose.Text = GetString("cmdClose_Text", "&Close", false);
        }

        // The clicks are handed on unchanged; a failing handler goes to HandleError.
        private void cmdSave_Click(object sender, EventArgs e)
        {
            try { Save_Click(sender, e); }
            catch (Exception ex) { HandleError(ex); }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            try { Close_Click(sender, e); }
            catch (Exception ex) { HandleError(ex); }
        }

        private void cmdNew_Click(object sender, EventArgs e)
        {
            try { New_Click(sender, e); }
            catch (Exception ex) { HandleError(ex); }
        }

        private void cmdDelete_Click(object sender, EventArgs e)
        {
            try { Delete_Click(sender, e); }
            catch (Exception ex) { HandleError(ex); }
        }
    }
}
