using OPUS.UI.General.Properties;
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace OPUS.UI.General
{
    /// <summary>
    /// Form to display detailed information about an exception.
    /// </summary>
    public partial class frmDetailedErrorMessage : frmBase
    {
        /// <summary>
        /// Stores the header message.  This is used as the form caption.
        /// </summary>
        private string _headerMessage = "";

        /// <summary>
        /// Stores the content message.  This message provides the detailed exception information.
        /// </summary>
        private string _errorMessage = "";

        public frmDetailedErrorMessage(string headerMessage, string errorMessage)
        {
            InitializeComponent();

            // These must be assigned before Translate, which reads both of them.
            _headerMessage = headerMessage;
            _errorMessage = errorMessage;

            Translate();
            
        }

        private void Translate()
        {
            Text = _headerMessage;
            cmdClose.Text = Resources.cmdClose_Text;            
            cmdCopy.Text = Resources.frmDetailedErrorMessage_CopyText;

            // The text is appended, so each call to Translate adds another copy. ReadOnly is set
            // only after the text is in place.
            opusRichTextDetailedMessage.AppendText(_errorMessage);
            opusRichTextDetailedMessage.ReadOnly = true;
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void cmdCopy_Click(object sender, EventArgs e)
        {
            // The whole text is selected so Copy puts all of it on the clipboard. The selection
            // remains afterwards.
            opusRichTextDetailedMessage.SelectAll();
            opusRichTextDetailedMessage.Copy();            
        }
    }
}
