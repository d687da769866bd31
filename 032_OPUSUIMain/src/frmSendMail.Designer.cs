namespace OPUS.UI.Main
{
    partial class frmSendMail
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSendMail));
            this.lblInfoText = new OPUS.UI.General.OpusLabel();
            this.txtSubject = new OPUS.UI.General.OpusTextBox();
            this.lblSubject = new OPUS.UI.General.OpusLabel();
            this.lblText = new OPUS.UI.General.OpusLabel();
            this.lblAttachment = new OPUS.UI.General.OpusLabel();
            this.txtText = new OPUS.UI.General.OpusTextBox();
            this.cmdAttachment = new OPUS.UI.General.OpusButton();
            this.cmdRemove = new OPUS.UI.General.OpusButton();
            this.cmdSend = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.lboxAttachment = new OPUS.UI.General.OpusListBox();
            this.openFileDialog = new System.Windows.Forms.OpenFileDialog();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // lblInfoText
            // 
            this.lblInfoText.Location = new System.Drawing.Point(89, 14);
            this.lblInfoText.Name = "lblInfoText";
            this.lblInfoText.Size = new System.Drawing.Size(482, 18);
            this.lblInfoText.TabIndex = 0;
            this.lblInfoText.Text = "For attaching files, please click \"Attachment\". ";
            // 
            // txtSubject
            // 
            this.errorProvider.SetAllowEmpty(this.txtSubject, true);
            this.errorProvider.SetFieldType(this.txtSubject, OPUS.UI.General.FieldType.Text);
            this.txtSubject.Location = new System.Drawing.Point(92, 39);
            this.txtSubject.MaxLength = 78;
            this.errorProvider.SetMaxSize(this.txtSubject, 0);
            this.errorProvider.SetMinSize(this.txtSubject, 0);
            this.txtSubject.Name = "txtSubject";
            this.txtSubject.Size = new System.Drawing.Size(479, 20);
            this.txtSubject.TabIndex = 1;
            // 
            // lblSubject
            // 
            this.lblSubject.Location = new System.Drawing.Point(12, 43);
            this.lblSubject.Name = "lblSubject";
            this.lblSubject.Size = new System.Drawing.Size(74, 17);
            this.lblSubject.TabIndex = 2;
            this.lblSubject.Text = "Subject";
            this.lblSubject.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblText
            // 
            this.lblText.Location = new System.Drawing.Point(12, 68);
            this.lblText.Name = "lblText";
            this.lblText.Size = new System.Drawing.Size(74, 17);
            this.lblText.TabIndex = 3;
            this.lblText.Text = "Text";
            this.lblText.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblAttachment
            // 
            this.lblAttachment.Location = new System.Drawing.Point(15, 207);
            this.lblAttachment.Name = "lblAttachment";
            this.lblAttachment.Size = new System.Drawing.Size(71, 18);
            this.lblAttachment.TabIndex = 4;
            this.lblAttachment.Text = "Attachment";
            this.lblAttachment.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // txtText
            // 
            this.errorProvider.SetAllowEmpty(this.txtText, true);
            this.errorProvider.SetFieldType(this.txtText, OPUS.UI.General.FieldType.Text);
            this.txtText.Location = new System.Drawing.Point(92, 65);
            this.errorProvider.SetMaxSize(this.txtText, 0);
            this.errorProvider.SetMinSize(this.txtText, 0);
            this.txtText.Multiline = true;
            this.txtText.Name = "txtText";
            this.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtText.Size = new System.Drawing.Size(479, 133);
            this.txtText.TabIndex = 2;
            // 
            // cmdAttachment
            // 
            this.cmdAttachment.BackColor = System.Drawing.Color.Transparent;
            this.cmdAttachment.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdAttachment, OPUS.Main.Entity.None);
            this.cmdAttachment.Location = new System.Drawing.Point(382, 204);
            this.cmdAttachment.Name = "cmdAttachment";
            this.permissionProvider.SetPermission(this.cmdAttachment, OPUS.Main.Permission.None);
            this.cmdAttachment.Size = new System.Drawing.Size(75, 27);
            this.cmdAttachment.TabIndex = 3;
            this.cmdAttachment.Text = "Attachment";
            this.cmdAttachment.UseVisualStyleBackColor = false;
            this.cmdAttachment.Click += new System.EventHandler(this.cmdAttachment_Click);
            // 
            // cmdRemove
            // 
            this.cmdRemove.BackColor = System.Drawing.Color.Transparent;
            this.cmdRemove.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdRemove, OPUS.Main.Entity.None);
            this.cmdRemove.Location = new System.Drawing.Point(382, 233);
            this.cmdRemove.Name = "cmdRemove";
            this.permissionProvider.SetPermission(this.cmdRemove, OPUS.Main.Permission.None);
            this.cmdRemove.Size = new System.Drawing.Size(75, 27);
            this.cmdRemove.TabIndex = 4;
            this.cmdRemove.Text = "Remove";
            this.cmdRemove.UseVisualStyleBackColor = false;
            this.cmdRemove.Click += new System.EventHandler(this.cmdRemove_Click);
            // 
            // cmdSend
            // 
            this.cmdSend.BackColor = System.Drawing.Color.Transparent;
            this.cmdSend.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdSend, OPUS.Main.Entity.None);
            this.cmdSend.Location = new System.Drawing.Point(415, 277);
            this.cmdSend.Name = "cmdSend";
            this.permissionProvider.SetPermission(this.cmdSend, OPUS.Main.Permission.None);
            this.cmdSend.Size = new System.Drawing.Size(75, 23);
            this.cmdSend.TabIndex = 5;
            this.cmdSend.Text = "Send";
            this.cmdSend.UseVisualStyleBackColor = false;
            this.cmdSend.Click += new System.EventHandler(this.cmdSend_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.None);
            this.cmdCancel.Location = new System.Drawing.Point(496, 277);
            this.cmdCancel.Name = "cmdCancel";
            this.permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.None);
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 6;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // lboxAttachment
            // 
            this.lboxAttachment.FormattingEnabled = true;
            this.lboxAttachment.Location = new System.Drawing.Point(92, 204);
            this.lboxAttachment.Name = "lboxAttachment";
            this.lboxAttachment.Size = new System.Drawing.Size(284, 56);
            this.lboxAttachment.TabIndex = 0;
            this.lboxAttachment.TabStop = false;
            // 
            // openFileDialog
            // 
            this.openFileDialog.FileName = "openFileDialog";
            this.openFileDialog.Filter = "All files|*.*";
            // 
            // frmSendMail
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(586, 306);
            this.Controls.Add(this.lboxAttachment);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdSend);
            this.Controls.Add(this.cmdRemove);
            this.Controls.Add(this.cmdAttachment);
            this.Controls.Add(this.txtText);
            this.Controls.Add(this.lblAttachment);
            this.Controls.Add(this.lblText);
            this.Controls.Add(this.lblSubject);
            this.Controls.Add(this.txtSubject);
            this.Controls.Add(this.lblInfoText);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSendMail";
            this.Text = "Send mail";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private OPUS.UI.General.OpusLabel lblInfoText;
        private OPUS.UI.General.OpusTextBox txtSubject;
        private OPUS.UI.General.OpusLabel lblSubject;
        private OPUS.UI.General.OpusLabel lblText;
        private OPUS.UI.General.OpusLabel lblAttachment;
        private OPUS.UI.General.OpusTextBox txtText;
        private OPUS.UI.General.OpusButton cmdAttachment;
        private OPUS.UI.General.OpusButton cmdRemove;
        private OPUS.UI.General.OpusButton cmdSend;
        private OPUS.UI.General.OpusButton cmdCancel;
        private OPUS.UI.General.OpusListBox lboxAttachment;
        private System.Windows.Forms.OpenFileDialog openFileDialog;
    }
}
