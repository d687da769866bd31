using System.ComponentModel;
using OPUS.UI.General;

namespace OPUS.UI.Main {
    partial class frmExternalService {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private OpusTabControlTransparent opusTabControlWS;
        private ButtonPanel btnPanel;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing) {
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
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            this.opusTabControlWS = new OPUS.UI.General.OpusTabControlTransparent();
            this.btnPanel = new OPUS.UI.General.ButtonPanel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // opusTabControlWS
            // 
            this.opusTabControlWS.Location = new System.Drawing.Point(12, 10);
            this.opusTabControlWS.Name = "opusTabControlWS";
            this.opusTabControlWS.SelectedIndex = 0;
            this.opusTabControlWS.Size = new System.Drawing.Size(705, 427);
            this.opusTabControlWS.TabIndex = 0;
            // 
            // btnPanel
            // 
            this.btnPanel.BackColor = System.Drawing.Color.Transparent;
            this.btnPanel.Location = new System.Drawing.Point(12, 443);
            this.btnPanel.Name = "btnPanel";
            this.btnPanel.NavigationButtonsVisible = false;
            this.btnPanel.Size = new System.Drawing.Size(705, 32);
            this.btnPanel.TabIndex = 1;
            this.btnPanel.ToolButtonVisible = false;
            this.btnPanel.SaveButton_Click += new System.EventHandler(this.btnPanel_SaveButton_Click);
            this.btnPanel.CancelButton_Click += new System.EventHandler(this.btnPanel_CancelButton_Click);
            // 
            // frmExternalService
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(729, 487);
            this.Controls.Add(this.btnPanel);
            this.Controls.Add(this.opusTabControlWS);
            this.Name = "frmExternalService";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "frmExternalService";
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.frmExternalService_KeyUp);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
