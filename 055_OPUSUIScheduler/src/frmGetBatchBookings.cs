// Opened by frmPrintRecallCard.OpenGetBatchBookings after a recall delivery with errors and by
// UIScheduler.GetBatchBookingsForm for 056's menu: the recall delivery batches registered between two dates (SchedulerWebService.GetAppointmentNotificationBatch, whose
// columns and the form's string resources name what it shows) and, for the chosen batch, its bookings with the
// card, e-mail and SMS outcome of each.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    internal class frmGetBatchBookings : frmBase
    {
        private readonly BatchObjectType _batchObjectType;
        private DateTimePicker dtpFrom;
        private DateTimePicker dtpTo;
        private DataGridView dgvBatch;
        private DataGridView dgvBatchObjects;

        public frmGetBatchBookings(BatchObjectType batchObjectType)
        {
            _batchObjectType = batchObjectType;
            InitializeComponent();
        }

        public void SetSearchDates(DateTime from, DateTime to)
        {
            dtpFrom.Value = from;
            dtpTo.Value = to;
        }

        // Wired to Load by its caller: shows the batches of the search dates and chooses the latest (the list is
        // ordered by registration date).
        public void ChooseDefault(object sender, EventArgs e)
        {
            try
            {
                LoadBatches();
                if (dgvBatch.Rows.Count > 0)
                    dgvBatch.CurrentCell = dgvBatch.Rows[dgvBatch.Rows.Count - 1].Cells[0];
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void LoadBatches()
        {
            var og = OpusGlobal.Instance();
            DataSet ds = og.SchedulerWebService.GetAppointmentNotificationBatch(dtpFrom.Value.Date, dtpTo.Value.Date, 0,
                og.ActiveBusiness.ActorID, 0, 0);
            dgvBatch.DataSource = ds.Tables["AppointmentNotificationBatch"];
        }

        private void Batch_SelectionChanged(object sender, EventArgs e)
        {
            try
            {
                var row = dgvBatch.CurrentRow?.DataBoundItem as DataRowView;
                if (row == null)
                {
                    dgvBatchObjects.DataSource = null;
                    return;
                }
                DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetAppointmentNotificationBatch(DateTime.Today,
                    DateTime.Today, (int)row["AppointmentNotificationBatchID"], 0, 0, 0);
                dgvBatchObjects.DataSource = ds.Tables["Booking"];
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private static DataGridViewTextBoxColumn Column(string property, string header)
        {
            return new DataGridViewTextBoxColumn { DataPropertyName = property, HeaderText = header };
        }

        private void InitializeComponent()
        {
            dtpFrom = new DateTimePicker { Format = DateTimePickerFormat.Short, Left = 80, Top = 8, Width = 100 };
            dtpTo = new DateTimePicker { Format = DateTimePickerFormat.Short, Left = 260, Top = 8, Width = 100 };
            var lblFrom = new Label { Text = Properties.Resources.frmGetBatchBookings_lblFrom_Text, Left = 8, Top = 12, Width = 70 };
            var lblTo = new Label { Text = Properties.Resources.frmGetBatchBookings_lblTo_Text, Left = 190, Top = 12, Width = 70 };
            dtpFrom.ValueChanged += (s, e) => { if (Visible) ChooseDefault(s, e); };
            dtpTo.ValueChanged += (s, e) => { if (Visible) ChooseDefault(s, e); };

            dgvBatch = new DataGridView { AutoGenerateColumns = false, ReadOnly = true, AllowUserToAddRows = false,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false, Dock = DockStyle.Top, Height = 180 };
            dgvBatch.Columns.AddRange(
                Column("RegDate", Properties.Resources.frmGetBatchBookings_dgvBatch_colRegdate_Text),
                Column("ShortName", Properties.Resources.frmGetBatchBookings_dgvBatch_colUser_Text),
                Column("LastPrintOutDate", Properties.Resources.frmGetBatchBookings_lblLastPrintOutDate_Text),
                Column("Objects", Properties.Resources.frmGetBatchBookings_dgvBatch_colObjects_Text));
            dgvBatch.SelectionChanged += Batch_SelectionChanged;

            dgvBatchObjects = new DataGridView { AutoGenerateColumns = false, ReadOnly = true, AllowUserToAddRows = false,
                Dock = DockStyle.Fill };
            dgvBatchObjects.Columns.AddRange(
                Column("Start", Properties.Resources.frmGetBatchBookings_dgvBatch_colRegdate_Text),
                Column("Duration", Properties.Resources.frmGetBatchBookings_dgvBatchObjects_colDuration_Text),
                Column("Employee", Properties.Resources.frmGetBatchBookings_dgvBatchObjects_colEmployee_Text),
                Column("Description", Properties.Resources.frmGetBatchBookings_dgvBatchObjects_colDescription_Text),
                Column("CallingCardError", Properties.Resources.frmGetBatchBookings_dgvBatchObjects_CallingCardError_Text),
                Column("EmailError", Properties.Resources.frmGetBatchBookings_dgvBatchObjects_EmailError_Text),
                Column("SMSError", Properties.Resources.frmGetBatchBookings_dgvBatchObjects_SMSError_Text));

            var top = new Panel { Dock = DockStyle.Top, Height = 36 };
            top.Controls.AddRange(new Control[] { lblFrom, dtpFrom, lblTo, dtpTo });

            SuspendLayout();
            ClientSize = new System.Drawing.Size(760, 480);
            Controls.Add(dgvBatchObjects);
            Controls.Add(dgvBatch);
            Controls.Add(top);
            Name = "frmGetBatchBookings";
            Text = Properties.Resources.frmGetBatchBookings_Text_Text;
            StartPosition = FormStartPosition.CenterParent;
            ResumeLayout(false);
        }
    }
}
