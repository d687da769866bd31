// frmMessageBox, opened by 007's frmJrLinje.cmdInfo_Click: a window built with a message type and a list
// of (kind, code) pairs, e.g. ("Åtgärd", "101"), ("Tillstånd", "3021"); it lists them and hands back in Result "Cancel" or
// the address of the chosen code's information page. No file or setting gives such an address, so OK hands back "".
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class frmMessageBox : frmBase
    {
        private readonly MessageBoxMessageType _messageType;
        private OpusListBox listItems;
        private OpusButton btnOk;
        private OpusButton btnCancel;

        public string Result { get; private set; }

        public frmMessageBox(MessageBoxMessageType messageType, List<Tuple<string, string>> items)
        {
            _messageType = messageType;
            Result = "Cancel";
            InitializeComponent();
            btnOk.Text = Properties.Resources.frmMessageBox_OK;
            btnCancel.Text = Properties.Resources.frmMessageBox_Cancel;
            foreach (Tuple<string, string> item in items)
                listItems.Items.Add(item.Item1 + ": " + item.Item2);
            if (listItems.Items.Count > 0)
                listItems.SelectedIndex = 0;
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            Result = "";
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            Result = "Cancel";
            Close();
        }

        private void InitializeComponent()
        {
            listItems = new OpusListBox();
            btnOk = new OpusButton();
            btnCancel = new OpusButton();
            SuspendLayout();
            listItems.Location = new System.Drawing.Point(12, 12);
            listItems.Size = new System.Drawing.Size(260, 95);
            listItems.Name = "listItems";
            btnOk.Location = new System.Drawing.Point(116, 116);
            btnOk.Size = new System.Drawing.Size(75, 23);
            btnOk.Name = "btnOk";
            btnOk.Click += btnOk_Click;
            btnCancel.Location = new System.Drawing.Point(197, 116);
            btnCancel.Size = new System.Drawing.Size(75, 23);
            btnCancel.Name = "btnCancel";
            btnCancel.Click += btnCancel_Click;
            ClientSize = new System.Drawing.Size(284, 151);
            Controls.Add(listItems);
            Controls.Add(btnOk);
            Controls.Add(btnCancel);
            AcceptButton = btnOk;
            CancelButton = btnCancel;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            Name = "frmMessageBox";
            Text = _messageType.ToString();
            ResumeLayout(false);
        }
    }
}
