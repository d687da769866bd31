using System;
using WrapperPoint.Properties;

namespace WrapperPoint
{
    public class frmManualAuthorization : System.Windows.Forms.Form
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.TextBox txtAuthorizationCode;
        private System.Windows.Forms.TextBox txtInfoText;
        private System.Windows.Forms.Label lblAuthorizerPhoneNumber;
        private System.Windows.Forms.TextBox txtAuthorizerPhoneNumber;
        private System.Windows.Forms.Label lblAuthorizationCode;
        public System.Windows.Forms.Button btnSetAuthorizationCode;
        public System.Windows.Forms.Button btnCancel;

        public string AuthorizationCode { get; set; }

        public frmManualAuthorization(string authoizerNumber)
        {
            InitializeComponent();
            Translate();

            txtAuthorizerPhoneNumber.Text = authoizerNumber;
        }

        private void btnSetAuthorizationCode_Click(object sender, EventArgs e)
        {
            AuthorizationCode = txtAuthorizationCode.Text;
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            AuthorizationCode = null;
            Close();
        }

        private void Translate()
        {
            txtInfoText.Text = Resources.frmManualAuthorization_txtInfoText;
            lblAuthorizationCode.Text = Resources.frmManualAuthorization_lblAuthorizationCode;
            lblAuthorizerPhoneNumber.Text = Resources.frmManualAuthorization_lblAuthorizerPhoneNumber;
            btnSetAuthorizationCode.Text = Resources.frmManualAuthorization_btnSetAuthorizationCode;
            btnCancel.Text = Resources.frmManualAuthorization_btnCancel;
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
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
            this.txtAuthorizationCode = new System.Windows.Forms.TextBox();
            this.btnSetAuthorizationCode = new System.Windows.Forms.Button();
            this.txtInfoText = new System.Windows.Forms.TextBox();
            this.lblAuthorizerPhoneNumber = new System.Windows.Forms.Label();
            this.txtAuthorizerPhoneNumber = new System.Windows.Forms.TextBox();
            this.lblAuthorizationCode = new System.Windows.Forms.Label();
            this.btnCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // txtAuthorizationCode
            // 
            this.txtAuthorizationCode.Location = new System.Drawing.Point(143, 72);
            this.txtAuthorizationCode.Name = "txtAuthorizationCode";
            this.txtAuthorizationCode.Size = new System.Drawing.Size(129, 20);
            this.txtAuthorizationCode.TabIndex = 1;
            // 
            // btnSetAuthorizationCode
            // 
            this.btnSetAuthorizationCode.Location = new System.Drawing.Point(188, 98);
            this.btnSetAuthorizationCode.Name = "btnSetAuthorizationCode";
            this.btnSetAuthorizationCode.Size = new System.Drawing.Size(84, 23);
            this.btnSetAuthorizationCode.TabIndex = 2;
            this.btnSetAuthorizationCode.Text = "Enter";
            this.btnSetAuthorizationCode.UseVisualStyleBackColor = true;
            this.btnSetAuthorizationCode.Click += new System.EventHandler(this.btnSetAuthorizationCode_Click);
            // 
            // txtInfoText
            // 
            this.txtInfoText.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.txtInfoText.Location = new System.Drawing.Point(12, 12);
            this.txtInfoText.Multiline = true;
            this.txtInfoText.Name = "txtInfoText";
            this.txtInfoText.Size = new System.Drawing.Size(260, 36);
            this.txtInfoText.TabIndex = 4;
            this.txtInfoText.Text = "Perform manual authorization, call number below and enter the received authorizat" +
    "ion code.";
            // 
            // lblAuthorizerPhoneNumber
            // 
            this.lblAuthorizerPhoneNumber.AutoSize = true;
            this.lblAuthorizerPhoneNumber.Location = new System.Drawing.Point(9, 51);
            this.lblAuthorizerPhoneNumber.Name = "lblAuthorizerPhoneNumber";
            this.lblAuthorizerPhoneNumber.Size = new System.Drawing.Size(128, 13);
            this.lblAuthorizerPhoneNumber.TabIndex = 5;
            this.lblAuthorizerPhoneNumber.Text = "Authorizer phone number:";
            // 
            // txtAuthorizerPhoneNumber
            // 
            this.txtAuthorizerPhoneNumber.Location = new System.Drawing.Point(143, 48);
            this.txtAuthorizerPhoneNumber.Name = "txtAuthorizerPhoneNumber";
            this.txtAuthorizerPhoneNumber.ReadOnly = true;
            this.txtAuthorizerPhoneNumber.Size = new System.Drawing.Size(129, 20);
            this.txtAuthorizerPhoneNumber.TabIndex = 6;
            // 
            // lblAuthorizationCode
            // 
            this.lblAuthorizationCode.AutoSize = true;
            this.lblAuthorizationCode.Location = new System.Drawing.Point(9, 79);
            this.lblAuthorizationCode.Name = "lblAuthorizationCode";
            this.lblAuthorizationCode.Size = new System.Drawing.Size(98, 13);
            this.lblAuthorizationCode.TabIndex = 7;
            this.lblAuthorizationCode.Text = "Authorization code:";
            // 
            // btnCancel
            // 
            this.btnCancel.Location = new System.Drawing.Point(107, 98);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 23);
            this.btnCancel.TabIndex = 8;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // frmManualAuthorization
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(284, 127);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.lblAuthorizationCode);
            this.Controls.Add(this.txtAuthorizerPhoneNumber);
            this.Controls.Add(this.lblAuthorizerPhoneNumber);
            this.Controls.Add(this.txtInfoText);
            this.Controls.Add(this.btnSetAuthorizationCode);
            this.Controls.Add(this.txtAuthorizationCode);
            this.Name = "frmManualAuthorization";
            this.Text = "Manual Authorization";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
