// The dialog of the book's print menu "patients from - to" (SchedulerUI.printFromTo; strings frmGetFromToPrint_Text,
// _lblFrom_Text, _lblTo_Text). It asks the
// first and last day and the resources whose bookings are printed (the planner's resources, all ticked at first);
// the resources come back as their IDs joined by commas, as UIScheduler.GetResourceConcatString joins them. The
// report's economy choice (forPlannerPrint) has no string: the dialog leaves it as the caller set it.
using System;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public class frmGetFromToPrint : frmBase
    {
        private readonly UIScheduler _objUI;

        public OpusLabel lblFrom;
        public OpusLabel lblTo;
        public DateTimePicker dtpFrom;
        public DateTimePicker dtpTo;
        public CheckedListBox lstResources;
        public OpusButton cmdOK;
        public OpusButton cmdCancel;

        public frmGetFromToPrint(ref UIScheduler objUI)
        {
            _objUI = objUI;
            InitializeComponent();
            Text = Properties.Resources.frmGetFromToPrint_Text;
            lblFrom.Text = Properties.Resources.frmGetFromToPrint_lblFrom_Text;
            lblTo.Text = Properties.Resources.frmGetFromToPrint_lblTo_Text;
            cmdOK.Text = GetString("cmdOK_Text", "OK", false);
            cmdCancel.Text = GetString("cmdCancel_Text", "Cancel", false);
            Resources resources = _objUI == null ? null : _objUI.resources;
            if (resources != null)
                for (int i = 0; i < resources.Count; i++)
                    if (resources[i] != null && !resources[i].Virtual)
                        lstResources.Items.Add(new ResourceItem(resources[i]), true);
        }

        /// <summary>
        /// Shows the dialog with the dates given; on OK: the chosen days (from the start of the first to the end of the
        /// last) and the ticked resources' IDs.
        /// </summary>
        public DialogResult showDialog(ref DateTime fromDate, ref DateTime toDate, ref string resourceConcatString, ref bool forPlannerPrint)
        {
            dtpFrom.Value = fromDate.Date;
            dtpTo.Value = toDate.Date;
            DialogResult result = ShowDialog();
            if (result != DialogResult.OK)
                return result;

            fromDate = dtpFrom.Value.Date;
            toDate = dtpTo.Value.Date.AddDays(1).AddSeconds(-1);
            string ids = "";
            foreach (ResourceItem item in lstResources.CheckedItems)
                ids += (ids.Length > 0 ? "," : "") + item.Resource.ID;
            resourceConcatString = ids;
            return result;
        }

        // A resource as the list shows it: its header.
        private class ResourceItem
        {
            public readonly Resource Resource;

            public ResourceItem(Resource resource)
            {
                Resource = resource;
            }

            public override string ToString()
            {
                return string.IsNullOrEmpty(Resource.Header) ? Resource.Name : Resource.Header;
            }
        }

        private void InitializeComponent()
        {
            lblFrom = new OpusLabel();
            lblTo = new OpusLabel();
            dtpFrom = new DateTimePicker();
            dtpTo = new DateTimePicker();
            lstResources = new CheckedListBox();
            cmdOK = new OpusButton();
            cmdCancel = new OpusButton();
            SuspendLayout();
            lblFrom.SetBounds(12, 12, 120, 16);
            dtpFrom.SetBounds(12, 30, 120, 20);
            dtpFrom.Format = DateTimePickerFormat.Short;
            lblTo.SetBounds(148, 12, 120, 16);
            dtpTo.SetBounds(148, 30, 120, 20);
            dtpTo.Format = DateTimePickerFormat.Short;
            lstResources.SetBounds(12, 60, 256, 150);
            lstResources.CheckOnClick = true;
            cmdOK.SetBounds(110, 220, 76, 24);
            cmdOK.DialogResult = DialogResult.OK;
            cmdCancel.SetBounds(192, 220, 76, 24);
            cmdCancel.DialogResult = DialogResult.Cancel;
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
            ClientSize = new System.Drawing.Size(280, 256);
            Controls.AddRange(new Control[] { lblFrom, dtpFrom, lblTo, dtpTo, lstResources, cmdOK, cmdCancel });
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = false;
            StartPosition = FormStartPosition.CenterParent;
            Name = "frmGetFromToPrint";
            ResumeLayout(false);
        }
    }
}
