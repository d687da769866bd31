// Opened by CustomerUI and PatientUIBase (cmdInvoicingRefNo_Click): the dialog that
// makes a customer's invoicing reference number (KID or OCR) from a date part (yyMMdd) and the eight-digit customer number.
// The number is the two parts followed by the modulus 10 check digit; an OCR number carries its length digit before it.
using System;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public class frmInvoicingReferenceNumber : frmBase
    {
        private readonly string _baseNo;
        private OpusLabel lblRefNo;
        private OpusTextBox txtRefNo;
        private OpusRadioButton optKID;
        private OpusRadioButton optOCR;
        private OpusButton cmdOK;
        private OpusButton cmdCancel;

        /// <summary>The reference number chosen (read by the caller after OK).</summary>
        public string _refNo;

        public frmInvoicingReferenceNumber(string datePart, string customerNo)
        {
            _baseNo = datePart + customerNo;
            InitializeComponent();
            Text = Resources.frmInvoicingReferenceNumber_Text;
            lblRefNo.Text = Resources.frmInvoicingReferenceNumber_lblRefNo_Text;
            optKID.Text = Resources.frmInvoicingReferenceNumber_MessageChooseKID_Text;
            optOCR.Text = Resources.frmInvoicingReferenceNumber_MessageChooseOCR_Text;
            cmdOK.Text = General.Properties.Resources.cmdOK_Text;
            cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
            ShowRefNo(null, EventArgs.Empty);
        }

        /// <summary>The reference number of the digits: KID adds the modulus 10 check digit, OCR the length digit and then it.</summary>
        internal static string MakeRefNo(string digits, bool ocr)
        {
            if (ocr)
                digits += ((digits.Length + 2) % 10).ToString();
            int sum = 0;
            for (int i = 0; i < digits.Length; i++)
            {
                // From the right, every other digit (starting with the rightmost) is doubled; 2-digit products add their digits.
                int d = (digits[digits.Length - 1 - i] - '0') * (i % 2 == 0 ? 2 : 1);
                sum += d > 9 ? d - 9 : d;
            }
            return digits + ((10 - sum % 10) % 10).ToString();
        }

        private void ShowRefNo(object sender, EventArgs e)
        {
            txtRefNo.Text = MakeRefNo(_baseNo, optOCR.Checked);
        }

        private void cmdOK_Click(object sender, EventArgs e)
        {
            _refNo = txtRefNo.Text;
            DialogResult = DialogResult.OK;
        }

        private void InitializeComponent()
        {
            lblRefNo = new OpusLabel { Location = new System.Drawing.Point(12, 15), AutoSize = true };
            txtRefNo = new OpusTextBox { Location = new System.Drawing.Point(120, 12), Width = 180, ReadOnly = true };
            optKID = new OpusRadioButton { Location = new System.Drawing.Point(12, 45), AutoSize = true, Checked = true };
            optOCR = new OpusRadioButton { Location = new System.Drawing.Point(160, 45), AutoSize = true };
            cmdOK = new OpusButton { Location = new System.Drawing.Point(144, 80), Size = new System.Drawing.Size(75, 23) };
            cmdCancel = new OpusButton { Location = new System.Drawing.Point(225, 80), Size = new System.Drawing.Size(75, 23), DialogResult = DialogResult.Cancel };
            optKID.CheckedChanged += ShowRefNo;
            optOCR.CheckedChanged += ShowRefNo;
            cmdOK.Click += cmdOK_Click;
            ClientSize = new System.Drawing.Size(315, 115);
            Controls.AddRange(new Control[] { lblRefNo, txtRefNo, optKID, optOCR, cmdOK, cmdCancel });
            AcceptButton = cmdOK;
            CancelButton = cmdCancel;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
        }
    }
}
