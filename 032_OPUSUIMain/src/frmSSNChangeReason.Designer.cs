namespace OPUS.UI.Main
{
    partial class frmSSNChangeReason
    {
        /// <summary>
        /// Tarvittavat suunnittelijan muuttujat.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Vapauttaa käytössä olevat resurssit.
        /// </summary>
        /// <param name="disposing">True jos hallitut resurssit pitää vapauttaa; false muutoin.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Suunnittelijan luoma koodi

        /// <summary>
        /// Suunnittelijan tukemiseen tarvittava metodi. Älä muuta metodin sisältöä
        /// koodieditorilla.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblReasonText1 = new OPUS.UI.General.OpusLabel();
            this.txtReason = new OPUS.UI.General.OpusTextBox();
            this.btnOK = new OPUS.UI.General.OpusButton();
            this.lblReasonText2 = new OPUS.UI.General.OpusLabel();
            this.lblNote = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // lblReasonText1
            // 
            this.lblReasonText1.AutoSize = true;
            this.lblReasonText1.BorderColor = System.Drawing.Color.Black;
            this.lblReasonText1.BorderWidth = 1;
            this.lblReasonText1.Location = new System.Drawing.Point(12, 9);
            this.lblReasonText1.MaximumSize = new System.Drawing.Size(450, 0);
            this.lblReasonText1.MinimumSize = new System.Drawing.Size(450, 0);
            this.lblReasonText1.Name = "lblReasonText1";
            this.lblReasonText1.Size = new System.Drawing.Size(450, 17);
            this.lblReasonText1.TabIndex = 0;
            this.lblReasonText1.Text = "opusLabel1";
            this.lblReasonText1.UseCompatibleTextRendering = true;
            // 
            // txtReason
            // 
            this.errorProvider.SetAllowEmpty(this.txtReason, true);
            this.errorProvider.SetFieldType(this.txtReason, OPUS.UI.General.FieldType.LocalizedText);
            this.txtReason.Location = new System.Drawing.Point(15, 54);
            this.errorProvider.SetMaxSize(this.txtReason, 0);
            this.errorProvider.SetMinSize(this.txtReason, 0);
            this.txtReason.Multiline = true;
            this.txtReason.Name = "txtReason";
            this.txtReason.Size = new System.Drawing.Size(448, 123);
            this.txtReason.TabIndex = 1;
            this.txtReason.TextChanged += new System.EventHandler(this.txtReason_TextChanged);
            this.txtReason.KeyDown += new System.Windows.Forms.KeyEventHandler(this.txtReason_KeyDown);
            // 
            // btnOK
            // 
            this.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.btnOK.DockingControl = null;
            this.btnOK.Location = new System.Drawing.Point(412, 196);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(51, 23);
            this.btnOK.TabIndex = 2;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = true;
            // 
            // lblReasonText2
            // 
            this.lblReasonText2.AutoSize = true;
            this.lblReasonText2.BorderColor = System.Drawing.Color.Black;
            this.lblReasonText2.BorderWidth = 1;
            this.lblReasonText2.Location = new System.Drawing.Point(12, 38);
            this.lblReasonText2.MaximumSize = new System.Drawing.Size(450, 0);
            this.lblReasonText2.MinimumSize = new System.Drawing.Size(450, 0);
            this.lblReasonText2.Name = "lblReasonText2";
            this.lblReasonText2.Size = new System.Drawing.Size(450, 13);
            this.lblReasonText2.TabIndex = 3;
            this.lblReasonText2.Text = "opusLabel1";
            // 
            // lblNote
            // 
            this.lblNote.AutoSize = true;
            this.lblNote.BorderColor = System.Drawing.Color.Black;
            this.lblNote.BorderWidth = 1;
            this.lblNote.Location = new System.Drawing.Point(15, 184);
            this.lblNote.Name = "lblNote";
            this.lblNote.Size = new System.Drawing.Size(88, 13);
            this.lblNote.TabIndex = 4;
            this.lblNote.Text = "Minimum 5 letters";
            // 
            // frmSSNChangeReason
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(474, 228);
            this.Controls.Add(this.lblNote);
            this.Controls.Add(this.lblReasonText2);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.txtReason);
            this.Controls.Add(this.lblReasonText1);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSSNChangeReason";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "frmSSNChangeReason";
            this.Load += new System.EventHandler(this.frmSSNChangeReason_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        private OPUS.UI.General.OpusLabel lblReasonText1;
        public OPUS.UI.General.OpusTextBox txtReason;
        private OPUS.UI.General.OpusButton btnOK;
        private OPUS.UI.General.OpusLabel lblReasonText2;
        private OPUS.UI.General.OpusLabel lblNote;
    }
}
