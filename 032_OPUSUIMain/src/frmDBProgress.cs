/*
 * Shows a fixed progress window that cannot be closed by the user. The caller refreshes its bar
 * and labels through UpdateData with each ProgressEventArgs it receives. The headline is filled
 * from resources when the form is built, and the counts, caption and description change only on
 * later updates.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.General;

namespace OPUS.UI.Main
{
    public class frmDBProgress : frmBase
    {
        private System.ComponentModel.IContainer components;
        private OpusLabel lblProgress;
        private ProgressBar progressBar1;
        private OpusLabel lblCaption;
        private OpusLabel lblDescription;
        private OpusLabel lblHead;

        public frmDBProgress()
        {
            InitializeComponent();
            Translate();
        }

        public void UpdateData(ProgressEventArgs info )
        {
            // An End of zero or below carries no range, so only the description changes and the
            // bar and count keep their last values.
            if (info.End > 0)
            {
                // Counts are shown relative to Start: Start 10, Current 35, End 110 gives
                // "25/100".
                lblProgress.Text = (info.Current - info.Start).ToString() + "/" + (info.End - info.Start).ToString();
                lblCaption.Text = info.Caption;
                lblDescription.Text = info.Description;
                progressBar1.Minimum = info.Start;
                progressBar1.Maximum = info.End;
                // The value is clamped into Start..End because ProgressBar.Value throws when set
                // outside Minimum..Maximum; in that example a Current of 120 shows as 110.
                progressBar1.Value = Math.Min(Math.Max(info.Current, info.Start), info.End);
            }
            else
            {
                lblDescription.Text = info.Description;
            }

        }

        private void Translate()
        {
            lblHead.Text = Properties.Resources.frmDBProgress_Headline;
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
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
            this.lblProgress = new OPUS.UI.General.OpusLabel();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.lblCaption = new OPUS.UI.General.OpusLabel();
            this.lblDescription = new OPUS.UI.General.OpusLabel();
            this.lblHead = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // lblProgress
            // 
            this.lblProgress.AutoSize = true;
            this.lblProgress.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblProgress.Location = new System.Drawing.Point(307, 58);
            this.lblProgress.Name = "lblProgress";
            this.lblProgress.Size = new System.Drawing.Size(60, 13);
            this.lblProgress.TabIndex = 0;
            this.lblProgress.Text = "1000/1000";
            // 
            // progressBar1
            // 
            this.progressBar1.Location = new System.Drawing.Point(10, 30);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(357, 25);
            this.progressBar1.TabIndex = 1;
            // 
            // lblCaption
            // 
            this.lblCaption.AutoSize = true;
            this.lblCaption.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblCaption.Location = new System.Drawing.Point(10, 60);
            this.lblCaption.Name = "lblCaption";
            this.lblCaption.Size = new System.Drawing.Size(50, 13);
            this.lblCaption.TabIndex = 2;
            this.lblCaption.Text = "Caption";
            // 
            // lblDescription
            // 
            this.lblDescription.AutoSize = true;
            this.lblDescription.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblDescription.Location = new System.Drawing.Point(10, 73);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.Size = new System.Drawing.Size(60, 13);
            this.lblDescription.TabIndex = 3;
            this.lblDescription.Text = "Description";
            // 
            // lblHead
            // 
            this.lblHead.AutoSize = true;
            this.lblHead.Location = new System.Drawing.Point(10, 9);
            this.lblHead.Name = "lblHead";
            this.lblHead.Size = new System.Drawing.Size(157, 13);
            this.lblHead.TabIndex = 4;
            this.lblHead.Text = "Updating database, please hold";
            // 
            // frmDBProgress
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(380, 130);
            this.ControlBox = false;
            this.Controls.Add(this.lblHead);
            this.Controls.Add(this.lblDescription);
            this.Controls.Add(this.lblCaption);
            this.Controls.Add(this.progressBar1);
            this.Controls.Add(this.lblProgress);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmDBProgress";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion
    }
}
