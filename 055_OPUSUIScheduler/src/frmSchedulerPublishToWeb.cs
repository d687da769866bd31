/*
 * A modal dialog that lets the active employee publish scheduler time slots to the web for a
 * chosen date period. The constructor builds the controls and then replaces the designer captions
 * with localized resource strings. Pressing OK widens the picked dates to whole days and reads an
 * optional occurrence limit. It passes these with the employee's identity to
 * ESchedulerController.ExportTimeSlotsToWeb, and the returned number decides whether an
 * information or a warning message is shown. Whenever the form closes, it asks the global instance
 * to refresh the scheduler forms.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;

namespace OPUS.UI.Scheduler
{
    public class frmSchedulerPublishToWeb : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private OPUS.UI.General.OpusButton btnCancel;
        private OPUS.UI.General.OpusButton btnOK;
        private OPUS.UI.General.OpusGroupBox grpPeriod;
        private OPUS.UI.General.OpusLabel lblOccurances;
        private OPUS.UI.General.OpusNumericUpDown numericStopAfter;
        private OPUS.UI.General.OpusRadioButton radioStopDate;
        private OPUS.UI.General.OpusRadioButton radioStopAfter;
        private OPUS.UI.General.OpusLabel lblStart;
        private OPUS.UI.General.OpusDateTimePicker dtpStart;
        private OPUS.UI.General.OpusDateTimePicker dtpEnd;

        public frmSchedulerPublishToWeb()
        {
            InitializeComponent();
            // Must run after InitializeComponent, because it writes to controls that only exist
            // once that method has created them, and it overwrites the designer's default
            // captions.
            Translate();
        }

        private void Translate()
        {
            Text = OPUS.UI.Scheduler.Properties.Resources.frmScheduler_PublishToWeb;
            grpPeriod.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerPublishToWeb_Period;
            lblStart.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerPublishToWeb_Start;
            radioStopAfter.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerPublishToWeb_StopAfter;
            radioStopDate.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerPublishToWeb_StopDate;
            lblOccurances.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerPublishToWeb_Occurances;
            btnCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
            btnOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            ESchedulerController controller = new ESchedulerController();

            try
            {
                // The start is truncated to midnight and the end is pushed to the end of its day,
                // so both chosen days are fully included. Picking the 3rd to the 5th gives 3rd
                // 00:00:00.000 to 5th 23:59:59.059.
                DateTime start = new DateTime(
                    dtpStart.Value.Year, dtpStart.Value.Month, dtpStart.Value.Day, 
                    0, 0, 0, 0);
                DateTime end = new DateTime(
                    dtpEnd.Value.Year, dtpEnd.Value.Month, dtpEnd.Value.Day, 
                    23, 59, 59, 59);
                // Stays 0 when the Stop date option is selected. Otherwise it takes the spinner's
                // decimal value cast to int, so 1 by default.
                int stopAfter = 0;
                if (radioStopAfter.Checked)
                {
                    stopAfter = (int) numericStopAfter.Value;
                }

                int result = controller.ExportTimeSlotsToWeb(
                    OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID, 
                    start, end, 
                    OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedName, 
                    stopAfter);

                // A result of 0 or more is reported as the number of exported times and sets
                // DialogResult to OK. A negative result only shows the warning, and the form then
                // closes with DialogResult left unset.
                if (result > -1)
                {
                    OPUS.UI.General.UserMessage.ShowInformation(
                        String.Format(OPUS.UI.Scheduler.Properties.Resources.frmSchedulerPublishToWeb_TimesExported, result));
                    DialogResult = DialogResult.OK;
                }
                else
                {
                    OPUS.UI.General.UserMessage.ShowWarning(
                        OPUS.UI.Scheduler.Properties.Resources.frmSchedulerPublishToWeb_NoTimesFoundToExport);
                }

                // close form
                Close();
            }
            catch (Exception exc)
            {
                // Close is skipped on this path, so the form stays open after the error is
                // handled.
                HandleError(exc);
            }
        }

        private void dtpEnd_ValueChanged(object sender, EventArgs e)
        {

        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;

            Close();
        }

        private void frmSchedulerPublishToWeb_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Runs on every close path, including Cancel and the window's close box, and passes
            // this form to DoRefreshSchedulerForms.
            OPUS.Global.OpusGlobal.Instance().DoRefreshSchedulerForms(this);
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // components is only non-null if the designer has added container-owned components.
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
            this.btnCancel = new OPUS.UI.General.OpusButton();
            this.btnOK = new OPUS.UI.General.OpusButton();
            this.grpPeriod = new OPUS.UI.General.OpusGroupBox();
            this.dtpEnd = new OPUS.UI.General.OpusDateTimePicker();
            this.lblOccurances = new OPUS.UI.General.OpusLabel();
            this.numericStopAfter = new OPUS.UI.General.OpusNumericUpDown();
            this.radioStopDate = new OPUS.UI.General.OpusRadioButton();
            this.radioStopAfter = new OPUS.UI.General.OpusRadioButton();
            this.lblStart = new OPUS.UI.General.OpusLabel();
            this.dtpStart = new OPUS.UI.General.OpusDateTimePicker();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpPeriod.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericStopAfter)).BeginInit();
            this.SuspendLayout();
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = System.Drawing.Color.Transparent;
            this.btnCancel.DockingControl = null;
            this.btnCancel.Location = new System.Drawing.Point(365, 96);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 25);
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = false;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnOK
            // 
            this.btnOK.BackColor = System.Drawing.Color.Transparent;
            this.btnOK.DockingControl = null;
            this.btnOK.Location = new System.Drawing.Point(284, 96);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(75, 25);
            this.btnOK.TabIndex = 1;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = false;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // grpPeriod
            // 
            this.grpPeriod.Controls.Add(this.dtpEnd);
            this.grpPeriod.Controls.Add(this.lblOccurances);
            this.grpPeriod.Controls.Add(this.numericStopAfter);
            this.grpPeriod.Controls.Add(this.radioStopDate);
            this.grpPeriod.Controls.Add(this.radioStopAfter);
            this.grpPeriod.Controls.Add(this.lblStart);
            this.grpPeriod.Controls.Add(this.dtpStart);
            this.grpPeriod.Location = new System.Drawing.Point(12, 12);
            this.grpPeriod.Name = "grpPeriod";
            this.grpPeriod.Size = new System.Drawing.Size(428, 78);
            this.grpPeriod.TabIndex = 2;
            this.grpPeriod.TabStop = false;
            this.grpPeriod.Text = "Period";
            // 
            // dtpEnd
            // 
            this.dtpEnd.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpEnd.Location = new System.Drawing.Point(259, 42);
            this.dtpEnd.Name = "dtpEnd";
            this.dtpEnd.Size = new System.Drawing.Size(81, 20);
            this.dtpEnd.TabIndex = 6;
            this.dtpEnd.ValueChanged += new System.EventHandler(this.dtpEnd_ValueChanged);
            // 
            // lblOccurances
            // 
            this.lblOccurances.AutoSize = true;
            this.lblOccurances.BorderColor = System.Drawing.Color.Black;
            this.lblOccurances.BorderWidth = 1;
            this.lblOccurances.Location = new System.Drawing.Point(343, 18);
            this.lblOccurances.Name = "lblOccurances";
            this.lblOccurances.Size = new System.Drawing.Size(63, 13);
            this.lblOccurances.TabIndex = 5;
            this.lblOccurances.Text = "occurances";
            // 
            // numericStopAfter
            // 
            this.numericStopAfter.Location = new System.Drawing.Point(259, 16);
            this.numericStopAfter.Name = "numericStopAfter";
            this.numericStopAfter.Size = new System.Drawing.Size(81, 20);
            this.numericStopAfter.TabIndex = 4;
            this.numericStopAfter.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
            // 
            // radioStopDate
            // 
            this.radioStopDate.AutoSize = true;
            this.radioStopDate.Checked = true;
            this.radioStopDate.Location = new System.Drawing.Point(182, 39);
            this.radioStopDate.Name = "radioStopDate";
            this.radioStopDate.Size = new System.Drawing.Size(71, 17);
            this.radioStopDate.TabIndex = 3;
            this.radioStopDate.TabStop = true;
            this.radioStopDate.Text = "Stop date";
            this.radioStopDate.UseVisualStyleBackColor = true;
            // 
            // radioStopAfter
            // 
            this.radioStopAfter.AutoSize = true;
            this.radioStopAfter.Location = new System.Drawing.Point(182, 16);
            this.radioStopAfter.Name = "radioStopAfter";
            this.radioStopAfter.Size = new System.Drawing.Size(71, 17);
            this.radioStopAfter.TabIndex = 2;
            this.radioStopAfter.Text = "Stop after";
            this.radioStopAfter.UseVisualStyleBackColor = true;
            // 
            // lblStart
            // 
            this.lblStart.AutoSize = true;
            this.lblStart.BorderColor = System.Drawing.Color.Black;
            this.lblStart.BorderWidth = 1;
            this.lblStart.Location = new System.Drawing.Point(12, 16);
            this.lblStart.Name = "lblStart";
            this.lblStart.Size = new System.Drawing.Size(29, 13);
            this.lblStart.TabIndex = 1;
            this.lblStart.Text = "Start";
            // 
            // dtpStart
            // 
            this.dtpStart.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpStart.Location = new System.Drawing.Point(57, 16);
            this.dtpStart.Name = "dtpStart";
            this.dtpStart.Size = new System.Drawing.Size(89, 20);
            this.dtpStart.TabIndex = 0;
            // 
            // frmSchedulerPublishToWeb
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(452, 132);
            this.Controls.Add(this.grpPeriod);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.btnCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSchedulerPublishToWeb";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Publish to Web";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmSchedulerPublishToWeb_FormClosed);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpPeriod.ResumeLayout(false);
            this.grpPeriod.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericStopAfter)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion
    }
}
