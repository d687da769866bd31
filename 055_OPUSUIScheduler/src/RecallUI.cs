// A patient's recalls: 056's OpenRecall shows a patient's recalls in the main
// window (new RecallUI(patientID, false, area, null), ShowButtonPanel, OpenForm(ui.frm)), and OpenRecallUpdate, which
// 009's OpusGlobal.UpdateNextRecall asks when the patient has more than one recall, lets the user choose the recall whose
// next date follows a new booking (new RecallUI(patientID, true, area, bookingDate), DisplayDialog, RecallGUID). The
// chosen recall is moved as UpdateNextRecall moves a single one: the booking date plus the recall's interval in months.
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public class RecallUI : BaseUI
    {
        private readonly bool _update;
        private readonly DateTime? _bookingDate;
        private readonly DataTable _recalls;
        private readonly DataGridView _grid;
        private readonly FlowLayoutPanel _buttons;
        private string _recallGUID = "";

        public RecallUI(int patientID, bool update, Rectangle area, DateTime? bookingDate)
        {
            _update = update;
            _bookingDate = bookingDate;
            _recalls = OpusGlobal.Instance().SchedulerWebService.GetRecallByPatientID(patientID).Tables["Recall"];

            frmBase f = new frmBase();
            f.Text = GetString("ResText_Recall", "Recall", false);
            f.Bounds = area;
            _grid = new DataGridView();
            _grid.Dock = DockStyle.Fill;
            _grid.ReadOnly = true;
            _grid.AllowUserToAddRows = false;
            _grid.AllowUserToDeleteRows = false;
            _grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            _grid.MultiSelect = false;
            _grid.DataSource = _recalls;
            _buttons = new FlowLayoutPanel();
            _buttons.Dock = DockStyle.Bottom;
            _buttons.FlowDirection = FlowDirection.RightToLeft;
            _buttons.Height = 34;
            _buttons.Visible = false;
            OpusButton cmdCancel = new OpusButton();
            cmdCancel.Text = GetString("cmdCancel_Text", "Cancel", false);
            cmdCancel.DialogResult = DialogResult.Cancel;
            OpusButton cmdOK = new OpusButton();
            cmdOK.Text = GetString("cmdOK_Text", "OK", false);
            cmdOK.Click += cmdOK_Click;
            _buttons.Controls.AddRange(new Control[] { cmdCancel, cmdOK });
            f.Controls.Add(_grid);
            f.Controls.Add(_buttons);
            f.CancelButton = cmdCancel;
            frm = f;
        }

        /// <summary>The recall chosen with OK ("" when none was).</summary>
        public string RecallGUID
        {
            get { return _recallGUID; }
        }

        public void ShowButtonPanel(bool show)
        {
            _buttons.Visible = show;
        }

        // OK takes the chosen recall; in the update mode its next date follows the booking.
        private void cmdOK_Click(object sender, EventArgs e)
        {
            try
            {
                if (_grid.CurrentRow == null || !(_grid.CurrentRow.DataBoundItem is DataRowView))
                    return;
                DataRow recall = ((DataRowView)_grid.CurrentRow.DataBoundItem).Row;
                _recallGUID = recall["RecallGUID"].ToString();
                if (_update && _bookingDate.HasValue)
                {
                    DateTime next = _bookingDate.Value.AddMonths(int.Parse(recall["RecallInterval"].ToString()));
                    OpusGlobal.Instance().SchedulerWebService.UpdateNextRecall(_recallGUID, next);
                    OpusGlobal.Instance().RefreshPatientRecall(null);
                }
                frm.DialogResult = DialogResult.OK;
                frm.Close();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
