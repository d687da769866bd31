// Opened by the SMS menus of 055's day list and 056's archive list (OpusGlobal.OpenSMSSendListWindow); it does for many
// what SMS does for one patient (056's SendPatientSMS): the chosen rows (a
// Booking table, its name column renamed DisplayedName, or a Patient table) in the grid with their mobile numbers and whether
// they want SMS, one text for them all (the type's default text, which Default text puts back) and the hours before the
// activity to send it (0: the clinic's setting). Send, once confirmed, saves each recipient's SMS for the SMS service (a
// booking row's times as the activity) and shows its status in the row; a recipient with no valid mobile number is shown
// with the reason and not sent. Layout: the grid, the text, the hours and the two buttons.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public class frmSMSSendList : frmBase
    {
        private readonly OpusDataGridView gridSMS = new OpusDataGridView { Name = "gridSMS", Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false,
            AllowUserToDeleteRows = false, RowHeadersVisible = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
        private readonly DataGridViewTextBoxColumn colCustomerNo = new DataGridViewTextBoxColumn { Name = "colCustomerNo", FillWeight = 15 };
        private readonly DataGridViewTextBoxColumn displayedName = new DataGridViewTextBoxColumn { Name = "displayedName", FillWeight = 40 };
        private readonly DataGridViewTextBoxColumn colMobile = new DataGridViewTextBoxColumn { Name = "colMobile", FillWeight = 20 };
        private readonly DataGridViewTextBoxColumn colSMS = new DataGridViewTextBoxColumn { Name = "colSMS", FillWeight = 10 };
        private readonly DataGridViewTextBoxColumn colStatus = new DataGridViewTextBoxColumn { Name = "colStatus", FillWeight = 30 };
        private readonly TextBox txtSMS = new TextBox { Name = "txtSMS", Multiline = true, ScrollBars = ScrollBars.Vertical, Dock = DockStyle.Bottom, Height = 80 };
        private readonly Label lblHours = new Label { AutoSize = true, Anchor = AnchorStyles.Left };
        private readonly NumericUpDown nudHours = new NumericUpDown { Name = "nudHours", Maximum = 999, Width = 60 };
        private readonly Button cmdGetDefault = new Button { Name = "cmdGetDefault", AutoSize = true };
        private readonly Button cmdSend = new Button { Name = "cmdSend", AutoSize = true };
        private readonly SMS_Type _smsType;
        private readonly SMS _sms = new SMS();

        public frmSMSSendList(DataSet dsSMS, SMS_Type smsType)
        {
            _smsType = smsType;
            Text = Resources.frmSMSSendList_Text;
            Width = 700;
            Height = 450;
            StartPosition = FormStartPosition.CenterParent;
            colCustomerNo.HeaderText = Resources.frmSMSSendList_gridSMS_colCustomerNo_Text;
            displayedName.HeaderText = Resources.frmSMSSendList_gridSMS_displayedName_Text;
            colMobile.HeaderText = Resources.frmSMSSendList_gridSMS_colMobile_Text;
            colSMS.HeaderText = Resources.frmSMSSendList_gridSMS_colSMS_Text;
            colStatus.HeaderText = Resources.frmSMSSendList_gridSMS_colStatus_Text;
            gridSMS.Columns.AddRange(colCustomerNo, displayedName, colMobile, colSMS, colStatus);
            lblHours.Text = Resources.frmSMSSendList_lblHours_Text;
            cmdGetDefault.Text = Resources.frmSMSSendList_cmdGetDefault_Text;
            cmdSend.Text = Resources.frmSMSSendList_cmdSend_Text;

            DataTable recipients = dsSMS.Tables.Contains("Booking") ? dsSMS.Tables["Booking"] : dsSMS.Tables["Patient"];
            foreach (DataRow row in recipients.Rows)
            {
                bool wantsSMS = recipients.Columns.Contains("SMS") && OpusConvertDBNull.NullToBool(row["SMS"]);
                int index = gridSMS.Rows.Add(row["CustomerNo"], row["DisplayedName"], row["Mobile"], wantsSMS ? Resources.frmSMSSendList_WantSMS_Yes : "", "");
                gridSMS.Rows[index].Tag = row;
            }
            txtSMS.Text = _sms.GetDefaultSMSText(_smsType);

            FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true };
            buttons.Controls.AddRange(new Control[] { lblHours, nudHours, cmdGetDefault, cmdSend });
            Controls.Add(gridSMS);
            Controls.Add(txtSMS);
            Controls.Add(buttons);
            cmdGetDefault.Click += cmdGetDefault_Click;
            cmdSend.Click += cmdSend_Click;
        }

        private void cmdGetDefault_Click(object sender, EventArgs e)
        {
            txtSMS.Text = _sms.GetDefaultSMSText(_smsType);
        }

        /// <summary>
        /// Each recipient's SMS is set up as SendPatientSMS sets up one (the type's settings, the booking's activity, the
        /// hours chosen here), given the text of the window made out for that recipient and the row's mobile number, and
        /// saved on an empty copy of the SMS data set, so that no recipient's row takes over another's.
        /// </summary>
        private void cmdSend_Click(object sender, EventArgs e)
        {
            try
            {
                if (UserMessage.ShowQuestion(this, Resources.frmSMSSendList_SendConfirmation) != DialogResult.Yes)
                {
                    return;
                }
                OpusGlobal global = OpusGlobal.Instance();
                if (!_sms.IsServiceStateOK(global.ActiveBusiness.ActorID, true))
                {
                    return;
                }
                Cursor = Cursors.WaitCursor;
                DataSet dsSMSSchema = _sms.GetSMSByBookingID(-1);
                foreach (DataGridViewRow gridRow in gridSMS.Rows)
                {
                    DataRow row = (DataRow)gridRow.Tag;
                    string mobile = row["Mobile"].ToString();
                    string message = "";
                    if (!_sms.CheckMobile(ref mobile, ref message))
                    {
                        gridRow.Cells[colStatus.Index].Value = message;
                        continue;
                    }
                    bool booking = row.Table.TableName == "Booking";
                    int customerID = Convert.ToInt32(row[booking ? "Actor_ID" : "ActorID"]);
                    int employeeID = booking ? Convert.ToInt32(row["RespEmployee_ID"]) : global.ActiveEmployee.ActorID;
                    int businessID = booking ? Convert.ToInt32(row["Business_ID"]) : global.ActiveBusiness.ActorID;
                    DateTime start = booking ? (DateTime)row["Start"] : DateTime.Now;
                    DateTime end = booking ? start.AddMinutes(Convert.ToDouble(row["Duration"])) : start;

                    DataSMS sms = _sms.SetupSMS(_smsType, customerID, employeeID, businessID, start, end, nudHours.Value);
                    sms.SMSText = _sms.SetupSMSText(customerID, employeeID, businessID, start, txtSMS.Text, _smsType);
                    sms.SMSReceivers = mobile;
                    if (booking)
                    {
                        sms.SMSBookingID = Convert.ToInt64(row["BookingID"]);
                    }
                    bool saved = _sms.UpdateSMS(dsSMSSchema.Clone(), sms) == 1;
                    gridRow.Cells[colStatus.Index].Value = SMS.GetStatusText(saved ? sms.SMSStatus : SMS_Status.NoStatus);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor = Cursors.Default;
            }
        }
    }
}
