using System;
using System.Windows.Forms;
using OPUS.UI.General;
using Florentis;
using OPUS.Main;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;
using System.Data;
using OPUS.Global;
using System.IO;

namespace OPUS.UI.Main
{
    public class frmSignaturePreview : frmBase
    {
        private DataRow _settingsRow;

        private int _x;
        private int _y;
        private uint _inkColor;
        private uint _backColor;
        private float _inkWidth;

        private string _patientName;
        private int _patientJournalId;
        private int _invoiceId;
        private bool _isSigned;

        private string _signedOrResignedText;

        private byte[] _binaryData;

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        private OpusPictureBox picSignature;
        private OpusLabel lblPreview;
        private OpusButton btnSign;
        private OpusButton btnOk;
        private OpusButton btnCancel;

        OpusGlobal _opusGlb = OpusGlobal.Instance();

        public frmSignaturePreview(DataRow settingsRow, string patientName, int patientJournalId, int invoiceId, bool isSigned)
        {
            InitializeComponent();

            _settingsRow = settingsRow;
            _patientName = patientName;
            _patientJournalId = patientJournalId;
            _invoiceId = invoiceId;
            _isSigned = isSigned;

            Translate();
        }

        private void frmSignaturePreview_Load(object sender, EventArgs e)
        {
            _x = (int) _settingsRow["X"];
            _y = (int) _settingsRow["Y"];

            _inkColor = 0;
            _backColor = 0;

            uint.TryParse(_settingsRow["InkColor"].ToString(), out _inkColor);
            uint.TryParse(_settingsRow["BackColor"].ToString(), out _backColor);

            _inkWidth = 0;

            float.TryParse(_settingsRow["InkWidth"].ToString(), out _inkWidth);

        }

        private void Translate()
        {
            string signDate = DateTime.Now.ToString("dd.MM.yy");
                                    
            if (_isSigned)
            {
                Text = Properties.Resources.frmSignaturePreview_ResignInvoice + " (" + _patientName + ")";

                _signedOrResignedText = ", " + Properties.Resources.frmSignaturePreview_Resigned + " " + signDate;
            }
            else
            {
                Text = Properties.Resources.frmSignaturePreview_SignInvoice + " (" + _patientName + ")";

                _signedOrResignedText = " " + Properties.Resources.frmSignaturePreview_Signed + " " + signDate;
            }
            
            btnSign.Text = Properties.Resources.frmSignaturePreview_StartSigning;
            lblPreview.Text = Properties.Resources.frmSignaturePreview_Preview + ":";
            btnOk.Text = Properties.Resources.frmMessageBox_OK;
            btnCancel.Text = Properties.Resources.frmMessageBox_Cancel;
        }

        private void CaptureSignature()
        {            
            SigCtl sigControl = new SigCtlClass();
            sigControl.Licence = "YOUR_SIGNATURE_SDK_LICENCE";

            DynamicCapture dc = new DynamicCaptureClass();

            string showReason = Properties.Resources.frmSignaturePreview_SignatureWhy;

            DynamicCaptureResult res = dc.Capture((ISigCtl2) sigControl, _patientName, showReason, null, null);

            if (res == DynamicCaptureResult.DynCaptOK)
            {
                SigObj sigObj = (SigObj) sigControl.Signature;
                sigObj.set_ExtraData("AdditionalData", "Opus signature");

                try
                {
                    _binaryData = (byte[]) sigObj.RenderBitmap("", _x, _y, "image/png", _inkWidth, _inkColor, _backColor, 10.0f, 10.0f, (RBFlags) 0x90800);

                    System.IO.MemoryStream ms = new System.IO.MemoryStream(_binaryData);
                    picSignature.Image = System.Drawing.Image.FromStream(ms);
                    
                    btnOk.Enabled = true;   
                
                }
                catch (Exception exc)
                {
                    UserMessage.ShowError("Signature capture error: " + exc.Message);
                }
            }

            else
            { string errorMsg = "";

                switch (res)
                {
                    case DynamicCaptureResult.DynCaptCancel:
                        return;
                    case DynamicCaptureResult.DynCaptError:
                        errorMsg = "No capture service is available";
                        break;
                    case DynamicCaptureResult.DynCaptPadError:
                        errorMsg = "Signing device error";
                        break;
                    default:
                        errorMsg = "Unexpected error code";
                        break;
                }

                UserMessage.ShowError("Signature capture error: " + errorMsg);
            }
        }

        private void btnSign_Click(object sender, EventArgs e)
        {
            try
            {
                CaptureSignature();
            }
            catch (Exception exc)
            {
                UserMessage.ShowError(this, "Signature capture error:\nIs the Signature pad connected?\n\n" + exc.Message);
            }
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            BusinessFetcher fetcher = new BusinessFetcher();
            BusinessModifier modifier = new BusinessModifier();
            modifier.LoginInfo = _opusGlb.LoginInfo;
            
            DataSet ds = fetcher.GtalsaNixSignature(_patientJournalId);

            //Update signature
            if(ds.Tables[0].Rows.Count == 1 && ds.Tables[0].Rows[0]["SignatureDate"] == DBNull.Value)
            {
                DataRow dr = ds.Tables[0].Rows[0];

                dr["User_ID"] = _opusGlb.ActiveUser.UserID;
                dr["SignatureDate"] = DateTime.Now;
                dr["SignatureData"] = _binaryData;
                
                DataSet updateDs = ds.GetChanges(DataRowState.Modified);
                modifier.UpdateSignatureJournal(updateDs);

                modifier.UpdateSignedText(_patientJournalId, _signedOrResignedText);

                string auditComment = "InvoiceID " + _invoiceId.ToString() + " signed";
                AddAuditRecord(AuditEvent.BillSign, auditComment);

            }
            // Insert new row
            else
            {
                int noX = ds.Tables[0].Rows.Count;

                DataRow dr = ds.Tables[0].NewRow();
                                
                dr["Journal_ID"] = _patientJournalId;
                dr["User_ID"] = _opusGlb.ActiveUser.UserID;
                dr["NoX"] = noX;
                dr["SignatureDate"] = DateTime.Now;
                dr["SignatureData"] = _binaryData;

                ds.Tables[0].Rows.Add(dr);

                DataSet updateDs = ds.GetChanges(DataRowState.Added);
                modifier.UpdateSignatureJournal(updateDs);
                modifier.UpdateSignedText(_patientJournalId, _signedOrResignedText);
                
                AuditEvent auditEvent = AuditEvent.BillSign;
                string auditComment = "InvoiceID " + _invoiceId.ToString() + " signed";

                if(noX > 0)
                {
                    auditEvent = AuditEvent.BillResign;
                    auditComment = "InvoiceID " + _invoiceId.ToString() + " resigned";
                }

                AddAuditRecord(auditEvent, auditComment);                    
            }                      
        }

        private void AddAuditRecord(AuditEvent auditEvent, string comment)
        {
            _opusGlb.AuditAddRecord(null, new OpusAuditEventArgs(_opusGlb.ActiveEmployee.ActorID,
                _opusGlb.ActiveBusiness.ActorID,
                _opusGlb.ActiveCustomer.ActorID,
                AuditTable.tBilling, 0, 0, AuditType.Event, auditEvent,
                AuditSeverity.Medium, comment, true));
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
            this.picSignature = new OpusPictureBox();
            this.lblPreview = new OpusLabel();
            this.btnSign = new OpusButton();
            this.btnOk = new OpusButton();
            this.btnCancel = new OpusButton();
            ((global::System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSignature)).BeginInit();
            this.SuspendLayout();
            // 
            // picSignature
            // 
            this.picSignature.Location = new System.Drawing.Point(187, 30);
            this.picSignature.Name = "picSignature";
            this.picSignature.Size = new System.Drawing.Size(400, 200);
            this.picSignature.TabIndex = 0;
            this.picSignature.TabStop = false;
            // 
            // lblPreview
            // 
            this.lblPreview.AutoSize = true;
            this.lblPreview.BorderColor = System.Drawing.Color.Black;
            this.lblPreview.BorderWidth = 1;
            this.lblPreview.Location = new System.Drawing.Point(186, 13);
            this.lblPreview.Name = "lblPreview";
            this.lblPreview.Size = new System.Drawing.Size(48, 13);
            this.lblPreview.TabIndex = 1;
            this.lblPreview.Text = "Preview:";
            // 
            // btnSign
            // 
            this.btnSign.BackColor = System.Drawing.Color.Transparent;
            this.btnSign.DockingControl = null;
            this.btnSign.Location = new System.Drawing.Point(29, 112);
            this.btnSign.Name = "btnSign";
            this.btnSign.Size = new System.Drawing.Size(124, 23);
            this.btnSign.TabIndex = 2;
            this.btnSign.Text = "Start signing";
            this.btnSign.UseVisualStyleBackColor = false;
            this.btnSign.Click += new System.EventHandler(this.btnSign_Click);
            // 
            // btnOk
            // 
            this.btnOk.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.btnOk.BackColor = System.Drawing.Color.Transparent;
            this.btnOk.DialogResult = DialogResult.OK;
            this.btnOk.DockingControl = null;
            this.btnOk.Enabled = false;
            this.btnOk.Location = new System.Drawing.Point(418, 245);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(75, 23);
            this.btnOk.TabIndex = 3;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = false;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            this.btnCancel.BackColor = System.Drawing.Color.Transparent;
            this.btnCancel.DialogResult = DialogResult.Cancel;
            this.btnCancel.DockingControl = null;
            this.btnCancel.Location = new System.Drawing.Point(507, 245);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 23);
            this.btnCancel.TabIndex = 4;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = false;
            // 
            // frmSignaturePreview
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(606, 280);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOk);
            this.Controls.Add(this.btnSign);
            this.Controls.Add(this.lblPreview);
            this.Controls.Add(this.picSignature);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSignaturePreview";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "frmSignaturePreview";
            this.Load += new System.EventHandler(this.frmSignaturePreview_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picSignature)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}
