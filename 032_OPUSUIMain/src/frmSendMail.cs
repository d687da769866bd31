/*
 * Lets the user write a mail with attachments and send it to each valid address in one column of a
 * table in a caller's DataSet. The first constructor opens an editable form. The second fills in
 * subject, text and attachments and locks every input and the Send button, so the form only
 * displays a message. Both constructors run Initialize, which builds the controls, loads the
 * business email settings and loads translated texts. Sending passes several checks and
 * confirmations, queues one mail per valid address on an OpusEmailService, then reports how many
 * were sent and closes.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;

using OPUS.UI.General;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Form for email messaging.
    /// Sends a message with optional attachments to every valid address
    /// in the given table column.
    /// </summary>
    public partial class frmSendMail : OPUS.UI.General.frmBase
    {
        OPUS.Global.OpusGlobal _opusGlobal = OPUS.Global.OpusGlobal.Instance();

        /// <summary>
        /// Caller's DataSet; recipient rows are in table _tableName, with addresses in column
        /// _columnName and an int ActorID column used as customer id.
        /// </summary>
        DataSet _ds;
        DataSet _dsSettings;
        string _tableName;
        string _columnName;

        /// <summary>
        /// Message texts set by Translate; _errQuestion1 and _messageSent are later formatted with
        /// a count.
        /// </summary>
        string _errQuestion1;
        string _errQuestion2;
        string _errQuestion3;

        string _messageSent;

        /// <summary>
        /// Stored on every queued mail; the read-only constructor passes 0.
        /// </summary>
        long _bookingId;

        public frmSendMail(ref DataSet ds, string tableName, string columnName, long bookingId)
        {
            Initialize(ref ds, tableName, columnName, bookingId);
        }
        /// <summary>
        /// Read-only display; attachments must not be null, since it is enumerated directly.
        /// </summary>
        public frmSendMail(ref DataSet ds, string tableName, string columnName, string subject, string message, List<string> attachments)
        {
            Initialize(ref ds, tableName, columnName, 0);
            txtSubject.ReadOnly = true;
            txtText.ReadOnly = true;
            lboxAttachment.Enabled = false;
            cmdAttachment.Enabled = false;
            cmdRemove.Enabled = false;
            cmdSend.Enabled = false;

            txtSubject.Text = subject;
            txtText.Text = message;
            // Puts the caret at the start with no text selected.
            txtSubject.Select(0, 0);
            txtText.Select(0, 0);
            foreach (string s in attachments)
            {
                lboxAttachment.Items.Add(s);
            }
        }
        /// <summary>
        /// InitializeComponent has to run first, because Translate writes to the controls it
        /// creates.
        /// </summary>
        private void Initialize(ref DataSet ds, string tableName, string columnName, long bookingId)
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();

            _ds = ds;
            _dsSettings = _opusGlobal.MainWebService.GetBusinessEmailSettings(_opusGlobal.ActiveBusiness.ActorID);
            _tableName = tableName;
            _columnName = columnName;
            _bookingId = bookingId;
             
            Translate();
        }
        private void cmdCancel_Click(object sender, EventArgs e)
        {
            Close();
        }
        private void cmdSend_Click(object sender, EventArgs e)
        {
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                Send();
            }
            catch (Exception ex)
            {
                // Exceptions escaping Send go to HandleError and abort the rest of sending.
                Cursor.Current = Cursors.Default;
                HandleError(ex);
            }
            Cursor.Current = Cursors.Default;
        }
        private void Send()
        {
            // A missing DataSet, table or column ends Send silently with no message.
            if (_ds == null)
                return;
            if (!_ds.Tables.Contains(_tableName) || !_ds.Tables[_tableName].Columns.Contains(_columnName))
                return;

            // The text is checked first: empty text blocks sending, while an empty subject only
            // asks for confirmation.
            if (txtText.Text.Trim() == "")
            {
                UserMessage.ShowWarning(_errQuestion3);
                return;
            }
            else if (txtSubject.Text.Trim() == "")
            {
                if (UserMessage.ShowQuestion(_errQuestion2) != DialogResult.Yes)
                    return;
            }

            // The dialogue receives the attachment list; leaving it without confirming cancels.
            using (frmSendMailDialogue dialogue = new frmSendMailDialogue(lboxAttachment.Items))
            {
                dialogue.ShowDialog();
                if (!dialogue.Confirmed)
                    return;
            }

            // The count shown is every row in the table, so it can exceed the number of mails
            // queued when some addresses fail checkEmailAddress.
            string errQuestion = string.Format(_errQuestion1, _ds.Tables[_tableName].Rows.Count.ToString());

            string info = "";
            if (UserMessage.ShowQuestion(errQuestion) != DialogResult.Yes)
                return;

            this.Cursor = Cursors.WaitCursor;
            OPUS.General.OpusEmailService service = new OPUS.General.OpusEmailService(_dsSettings, _opusGlobal.LoginInfo, _opusGlobal.CreateAuditService());
            // Invalid email settings show the service's collected errors, and nothing is queued.
            if (!service.checkSettings(out info))
            {
                this.Cursor = Cursors.Default;
                UserMessage.ShowError(service.GetErrorsAsString());
                return;
            }
            // Attachment paths are copied once into an array shared by every queued mail.
            string[] attachments = new string[lboxAttachment.Items.Count];
            for (int f = 0; f < lboxAttachment.Items.Count; f++)
            {
                attachments[f] = lboxAttachment.Items[f].ToString();
            }

            for (int i = 0; i < _ds.Tables[_tableName].Rows.Count; i++)
            {
                // Rows whose address fails checkEmailAddress are skipped without notice.
                string address = OPUS.General.Functions.NotDBNullString(_ds.Tables[_tableName].Rows[i][_columnName]);
                if (OPUS.General.OpusEmailService.checkEmailAddress(address))
                {
                    OPUS.General.EmailExtraInfo emailInfo = new OPUS.General.EmailExtraInfo();
                    emailInfo.BusinessID = _opusGlobal.ActiveBusiness.ActorID;
                    emailInfo.EmployeeID = _opusGlobal.ActiveEmployee.ActorID;
                    emailInfo.EmployeeName = _opusGlobal.ActiveEmployee.DisplayedFirstNameLastName;
                    emailInfo.UserID = _opusGlobal.ActiveUser.UserID;
                    emailInfo.Type = OPUS.Main.Email_Type.General;
                    emailInfo.CustomerID = (int)_ds.Tables[_tableName].Rows[i]["ActorID"];
                    emailInfo.BookingID = _bookingId;

                    service.Add(address, txtSubject.Text.Trim(), txtText.Text.Trim(), attachments, emailInfo);
                }
            }
            // If send throws, its message is shown in a box titled with product name and version,
            // 0 is reported, and the form still closes.
            int count = 0;
            try
            {
                count = service.send();
            }
            catch (Exception exc)
            {
                count = 0;
                string title = string.Format("{0} {1}", Application.ProductName, Application.ProductVersion);
                MessageBox.Show(exc.Message, title, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            this.Cursor = Cursors.Default;
            UserMessage.ShowInformation(string.Format(_messageSent, count.ToString()));
            Close();
        }
        private void Translate()
        {
            lblInfoText.Text = Properties.Resources.frmSendMail_lblInfoText_Text;
            lblSubject.Text = Properties.Resources.frmSendMail_lblSubject_Text;
            lblText.Text = Properties.Resources.frmSendMail_lblText_Text;
            lblAttachment.Text = Properties.Resources.frmSendMail_lblAttachment_Text;
            cmdAttachment.Text = Properties.Resources.frmSendMail_cmdAttachment_Text;
            cmdRemove.Text = Properties.Resources.frmSendMail_cmdRemove_Text;
            cmdSend.Text = Properties.Resources.frmSendMail_cmdSend_Text;
            cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
            Text = Properties.Resources.frmSendMail_Text_Text;

            _errQuestion1 = Properties.Resources.frmSendMail_errQuestion1;
            _errQuestion2 = Properties.Resources.frmSendMail_errQuestion2;
            _errQuestion3 = Properties.Resources.frmSendMail_errQuestion3;

            _messageSent = Properties.Resources.frmSendMail_messageSentMsg;
        }

        /// <summary>
        /// Each confirmed pick appends the chosen path to the list.
        /// </summary>
        private void cmdAttachment_Click(object sender, EventArgs e)
        {
            if (openFileDialog.ShowDialog() == DialogResult.OK)
            {
                lboxAttachment.Items.Add(openFileDialog.FileName);
            }
        }
        /// <summary>
        /// Removes the item at SelectedIndex; with nothing selected it returns.
        /// </summary>
        private void cmdRemove_Click(object sender, EventArgs e)
        {
            if (lboxAttachment.SelectedItems.Count < 1)
                return;
            lboxAttachment.Items.RemoveAt(lboxAttachment.SelectedIndex);
        }
    }
}
