/*
 * Shows a file-stream message with a link and a button for details. The caller sets Message, which
 * is write-only and goes straight to the label, along with URLToOnlineManual and
 * DetailedErrorMessage, before the user acts. The link hands the URL to Process.Start. Show
 * details opens frmDetailedErrorMessage with this form's caption and the detailed text.
 */
using OPUS.UI.General.Properties;
using System;
using System.Diagnostics;
using System.Windows.Forms;

namespace OPUS.UI.General
{
    public partial class frmFileStreamErrorMessage : frmBase
    {
        private string _detailedErrorMessage = "";

        public frmFileStreamErrorMessage()
        {
            InitializeComponent();

            Translate();
            // Set after Translate, so the caption is always this fixed text.
            Text = "Filestream message";
        }

        private void Translate()
        {
            cmdShowDetails.Text = Resources.frmFileStreamErrorMessage_ShowDetails;
            
        }

        public string Message
        {
            set
            {
                lblMessage.Text = value;
            }
        }

        public string URLToOnlineManual { get; set; }
        private void linkLabelURL_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // URLToOnlineManual must be set before the link is clicked.
            System.Diagnostics.Process.Start(URLToOnlineManual);
        }

        public string DetailedErrorMessage
        {
            get
            {
                return _detailedErrorMessage;
            }
            set
            {
                _detailedErrorMessage = value;
            }
        }
       
        private void cmdOK_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void cmdShowDetails_Click(object sender, EventArgs e)
        {
            // The detail window is opened non-modally, so this message stays usable alongside it.
            frmDetailedErrorMessage frmError = new frmDetailedErrorMessage(this.Text, _detailedErrorMessage);
            frmError.Show();
        }
    }
}
