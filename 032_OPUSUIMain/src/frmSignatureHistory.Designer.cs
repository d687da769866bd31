using System;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Main;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;
using System.Data;
using OPUS.Global;

namespace OPUS.UI.Main
{
    public class frmSignatureHistory : frmBase
    {
        private int _patientJournalId;
        private string _patientName;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        private OpusLabel lblHistory;
        private OpusListBox listHistory;
        private OpusPictureBox picSignature;
        private OpusButton btnOk;

        public frmSignatureHistory(int patientJournalId, string patientName)
        {
            _patientJournalId = patientJournalId;
            _patientName = patientName;
            
            InitializeComponent();

            Translate();
        }

        private void Translate()
        {
            Text = Properties.Resources.frmSignatureHistory_Text + " " + _patientName;

            lblHistory.Text = Properties.Resources.frmSignatureHistory_History + ":";

            btnOk.Text = Properties.Resources.frmMessageBox_OK;
        }

        private void frmSignatureHistory_Load(object sender, EventArgs e)
        {            
            BusinessFetcher fetcher = new BusinessFetcher();
            DataSet ds = fetcher.GtalsaNixSignatureHistory(_patientJournalId);

            listHistory.DataSource = ds.Tables["Signature"];
            listHistory.DisplayMember = "Username";
            listHistory.ValueMember = "Username";
        }

        private void listHistory_Format(object sender, ListControlConvertEventArgs e)
        {
            DateTime signatureDate = (DateTime) ((DataRowView) e.ListItem).Row["SignatureDate"];
            string userName = ((DataRowView)e.ListItem).Row["Username"].ToString();
            e.Value = signatureDate.ToString("yyyy-MM-dd HH:mm") + " (" + userName + ")";
        }

        private void listHistory_SelectedIndexChanged(object sender, EventArgs e)
        {
            byte[] buffer = new byte[0];
            if(listHistory.SelectedValue.GetType() == typeof(DataRowView))
            {            
                buffer = (byte[])((DataRowView)listHistory.SelectedValue).Row["SignatureData"];
            }
            else if (listHistory.SelectedValue.GetType() == typeof(string))
            {
                buffer = (byte[])((DataRowView)listHistory.SelectedItem).Row["SignatureData"];
            }
            else { return; }

            System.IO.MemoryStream ms = new System.IO.MemoryStream(buffer);
            picSignature.Image = System.Drawing.Image.FromStream(ms);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblHistory = new OpusLabel();
            this.listHistory = new OpusListBox();
            this.picSignature = new OpusPictureBox();
            this.btnOk = new OpusButton();
            ((global::System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSignature)).BeginInit();
            this.SuspendLayout();
            // 
            // lblHistory
            // 
            this.lblHistory.AutoSize = true;
            this.lblHistory.BorderColor = System.Drawing.Color.Black;
            this.lblHistory.BorderWidth = 1;
            this.lblHistory.Location = new System.Drawing.Point(13, 13);
            this.lblHistory.Name = "lblHistory";
            this.lblHistory.Size = new System.Drawing.Size(42, 13);
            this.lblHistory.TabIndex = 0;
            this.lblHistory.Text = "History:";
            // 
            // listHistory
            // 
            this.listHistory.FormattingEnabled = true;
            this.listHistory.Location = new System.Drawing.Point(16, 30);
            this.listHistory.Name = "listHistory";
            this.listHistory.Size = new System.Drawing.Size(218, 199);
            this.listHistory.TabIndex = 1;
            this.listHistory.SelectedIndexChanged += new System.EventHandler(this.listHistory_SelectedIndexChanged);
            this.listHistory.Format += new System.Windows.Forms.ListControlConvertEventHandler(this.listHistory_Format);
            // 
            // picSignature
            // 
            this.picSignature.Location = new System.Drawing.Point(254, 30);
            this.picSignature.Name = "picSignature";
            this.picSignature.Size = new System.Drawing.Size(400, 200);
            this.picSignature.TabIndex = 2;
            this.picSignature.TabStop = false;
            // 
            // btnOk
            // 
            this.btnOk.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.btnOk.BackColor = System.Drawing.Color.Transparent;
            this.btnOk.DialogResult = DialogResult.OK;
            this.btnOk.DockingControl = null;
            this.btnOk.Location = new System.Drawing.Point(579, 248);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(75, 23);
            this.btnOk.TabIndex = 3;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = false;
            // 
            // frmSignatureHistory
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(675, 283);
            this.Controls.Add(this.btnOk);
            this.Controls.Add(this.picSignature);
            this.Controls.Add(this.listHistory);
            this.Controls.Add(this.lblHistory);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSignatureHistory";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "frmSignatureHistory";
            this.Load += new System.EventHandler(this.frmSignatureHistory_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSignature)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

    }
}
