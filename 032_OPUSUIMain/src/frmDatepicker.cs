/*
 * Pops up a borderless, topmost date picker at the mouse pointer. The chosen date is kept in res,
 * which the caller reads after OK disposes the form.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
	public class frmDatepicker : System.Windows.Forms.Form
	{
        private System.ComponentModel.IContainer components;
        private OPUS.UI.General.OpusButton cmdOK;
		internal OPUS.UI.General.OpusDateTimePicker dtpDate;

		/// <summary>
		/// Starts as the current date and time; once the picker raises ValueChanged it holds the
		/// picker's value instead.
		/// </summary>
		public DateTime res = System.DateTime.Now;
		public frmDatepicker()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			// Capping MaxDate at today keeps future dates from being picked.
			dtpDate.MaxDate = res.Date;
			dtpDate.Value = res.Date;

			// Works with the designer's Manual start position so the window opens at the pointer's
			// screen position.
			Location = System.Windows.Forms.Control.MousePosition;
		}

		private void cmdOK_Click(object sender, System.EventArgs e)
		{
			this.Dispose();
		}

		private void dtpDate_ValueChanged(object sender, System.EventArgs e)
		{
			res = dtpDate.Value;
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
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.dtpDate = new OPUS.UI.General.OpusDateTimePicker();
            this.SuspendLayout();
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.cmdOK.DockingControl = null;
            this.cmdOK.Location = new System.Drawing.Point(63, 26);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(75, 32);
            this.cmdOK.TabIndex = 20;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // dtpDate
            // 
            this.dtpDate.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpDate.Location = new System.Drawing.Point(11, 3);
            this.dtpDate.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
            this.dtpDate.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpDate.Name = "dtpDate";
            this.dtpDate.Size = new System.Drawing.Size(126, 20);
            this.dtpDate.TabIndex = 21;
            this.dtpDate.Value = new System.DateTime(2010, 1, 1, 0, 0, 0, 0);
            this.dtpDate.ValueChanged += new System.EventHandler(this.dtpDate_ValueChanged);
            // 
            // frmDatepicker
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(150, 65);
            this.ControlBox = false;
            this.Controls.Add(this.dtpDate);
            this.Controls.Add(this.cmdOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.MaximizeBox = false;
            this.Name = "frmDatepicker";
            this.ShowIcon = false;
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
            this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            this.TopMost = true;
            this.ResumeLayout(false);

        }
        #endregion
    }
}
