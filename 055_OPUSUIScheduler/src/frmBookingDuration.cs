/*
 * Dialog that collects how to repeat a work schedule and passes the choice to
 * UIScheduler.CopyWeek. The constructor keeps the working hours, the scheduler UI object and the
 * allBusiness flag. It then fills default values from the scheduler's displayed start date and
 * sets the translated captions. On OK, OKToSave checks the fields and asks the user to confirm.
 * SaveDuration then reads the numbers and runs the copy, and the dialog closes only if that path
 * returns true.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;

using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
	public class frmBookingDuration : frmBase
	{
		
		#region variables
		private UIScheduler _objUI;
		private ArrayList _workingHours;
		/// <summary>
		/// Set on the first Activated event, so focus moves to txtRecur only once and not each time
		/// the form becomes active again.
		/// </summary>
		private bool _initialized;
        private bool allBusiness;
		#endregion

		#region constructor and destructor
		public frmBookingDuration(ArrayList workingHours,
								  UIScheduler objUI,
                                  bool allBusiness)
		{
			
			_objUI = objUI;
			_workingHours = workingHours;
			InitializeComponent();
			Initialize();
			Translate();
            // Assigned after Initialize and Translate; neither of them reads it, and only
            // SaveDuration passes it on.
            this.allBusiness = allBusiness;
		}

		#endregion

		#region private Functions

		private void frmBookingDuration_Load(object sender, EventArgs e)
		{

        }

		private void Initialize()
		{
			this.txtRecur.Text = "1";
			this.txtEnd.Text = "26";
			
			// Caps both pickers at 1 January five years ahead, which is tighter than the
			// designer's 2050 limit; in year Y the latest date is Y+5-01-01.
			this.dtpStart.MaxDate = new DateTime(DateTime.Today.Year+5, 1, 1);
			this.dtpEnd.MaxDate = new DateTime(DateTime.Today.Year + 5, 1, 1);
			
			this.opEndOccur.Checked = true;
			
			this.dtpStart.Value = _objUI.displayFromDate;
			// The end date defaults to one week after the scheduler's displayed start, so the "End
			// by" range starts out valid.
			this.dtpEnd.Value = _objUI.displayFromDate.AddDays(7);
		}

		private void Translate()
		{
			this.Text = Properties.Resources.frmBookingDuration_Text;
			this.grpRecurrencePeriod.Text = Properties.Resources.frmBookingDuration_grpRecurrencePeriod_Text;
			this.lblEndOccur.Text = Properties.Resources.frmBookingDuration_lblEndOccur_Text;
			this.opEndDate.Text = Properties.Resources.frmBookingDuration_opEndDate_Text;
			this.opEndOccur.Text = Properties.Resources.frmBookingDuration_opEndOccur_Text;
			this.lblStart.Text = Properties.Resources.frmBookingDuration_lblStart_Text;
			this.grpRecurrence.Text = Properties.Resources.frmBookingDuration_grpRecurrence_Text;
			this.lblWeeks.Text = Properties.Resources.frmBookingDuration_lblWeeks_Text;
			this.lblRecur.Text = Properties.Resources.frmBookingDuration_lblRecur_Text;
			this.cmdOK.Text = General.Properties.Resources.cmdOK_Text;
			this.cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
			this.cmdDelete.Text = General.Properties.Resources.cmdDelete_Text;	
		}

		private void cmdCancel_Click(object sender, EventArgs e)
		{
			Close();            
		}

		private void cmdOK_Click(object sender, EventArgs e)
		{
            try
            {
                // FeatureEnded sits in finally, so the logger's start and end stay paired even if
                // SaveDuration throws.
                BusinessLogic.PerformanceLogger.Instance.FeatureStarted(
                    "Repeat work schedule",
                    "cmdOK_Click");
                // If validation fails or the user answers No, the dialog stays open with focus on
                // the field at fault.
                if (SaveDuration())
                {
                    Close();
                }
            }
            finally
            {
                BusinessLogic.PerformanceLogger.Instance.FeatureEnded("cmdOK_Click");
            }
		}

		private void cmdDelete_Click(object sender, EventArgs e)
		{
			DialogResult result;

			// Yes and No both close the dialog; any other answer leaves it open.
			result = UserMessage.ShowWarningQuestionCancel(
                this, OPUS.UI.Scheduler.Properties.Resources.frmBookingDuration_DeleteOccurrences);
			if (result == DialogResult.Yes) 
			{
				this.Close();
				return;
			}

			if (result == DialogResult.No)
			{
				this.Close();
				return;
			}
		}

		private bool SaveDuration()
		{
			
			if (OKToSave())
			{
				// These defaults apply when a box is empty. txtEnd may be empty when "End by" is
				// chosen, which gives weeks = 0.
				int weeks = 0;
				int numOcc = 1;
				
				if (txtEnd.TextLength != 0) 
				{
					// The "End after" count from txtEnd becomes weeks, and the "Recur every" value
					// from txtRecur becomes numOcc.
					weeks=Convert.ToInt32(txtEnd.Text);
				}
				if (txtRecur.TextLength != 0)
				{
					numOcc=Convert.ToInt32(txtRecur.Text);
				}

				_objUI.CopyWeek(this, _objUI, _workingHours,
					Convert.ToBoolean(opEndDate.Checked),
					dtpStart.Value, dtpEnd.Value,
					weeks, numOcc, allBusiness);
				return true;
			}
			else
			{
				return false;
			}
		}

		private bool OKToSave()
		{
			string userName = OpusGlobal.Instance().ActiveEmployee.DisplayedFirstNameLastName;

			bool proceed=true;
			
			// Validate() runs validation on the focused control before ErrorProvider checks the
			// designer rules: txtRecur must be an integer from 1 to 1440, and txtEnd must be a
			// number but may be empty.
			this.Validate();
			if (ErrorProvider.Validate())
			{
				if (opEndOccur.Checked == true) 
				{
					// The text test rejects an empty box, the literal "0", or text with no digit
					// at all.
					if (txtEnd.TextLength == 0 ||
						txtEnd.Text=="0" || 
						!System.Text.RegularExpressions.Regex.IsMatch(txtEnd.Text, @"[0-9]"))
					{
						proceed=false;
						UserMessage.ShowWarning(this, Properties.Resources.frmBookingDuration_ValidNumber);
						txtEnd.Focus();
					}
				}
				else if (opEndDate.Checked == true)
				{
					// A start date later than the end date is rejected; equal dates pass.
					if (DateTime.Compare(dtpStart.Value, dtpEnd.Value) > 0)
					{
						proceed=false;
						UserMessage.ShowWarning(this, Properties.Resources.frmBookingDuration_ValidDate);
						dtpEnd.Focus();
					}
				}
			}
			else
			{
				proceed=false;
			}

			// Confirmation is asked only after the fields pass. The message warns that existing
			// occurrences will be replaced and names the active employee; answering No cancels the
			// save.
			if (proceed && UserMessage.ShowWarningQuestion(this, Properties.Resources.frmBookingDuration_OccurrencesReplaced1 + " " + userName + " " + Properties.Resources.frmBookingDuration_OccurrencesReplaced2 + "\n" + GetString("ResText_MsgContinue", "Do you want to continue?", false)) == DialogResult.No)
			{
				proceed = false;	
			}
			
			return proceed;
		}

		private void frmBookingDuration_Activated(object sender, EventArgs e)
		{
			if (!_initialized)
			{
				this.txtRecur.Select();
			}

			_initialized = true;
		}

		#endregion

		#region Dispose

		/// <summary>
		/// Releases the designer's component container before the base form disposes.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (components != null)
					components.Dispose();
			}
			base.Dispose (disposing);
		}

		#endregion

		#region Windows Form Designer generated code
		private System.ComponentModel.IContainer components;

        internal OPUS.UI.General.OpusGroupBox grpRecurrencePeriod;
        internal OPUS.UI.General.OpusDateTimePicker dtpStart;
        internal OPUS.UI.General.OpusLabel lblStart;
        internal OPUS.UI.General.OpusDateTimePicker dtpEnd;
        internal OPUS.UI.General.OpusRadioButton opEndDate;
        internal OPUS.UI.General.OpusRadioButton opEndOccur;
        internal OPUS.UI.General.OpusTextBox txtEnd;
        internal OPUS.UI.General.OpusLabel lblEndOccur;
        internal OPUS.UI.General.OpusGroupBox grpRecurrence;
        internal OPUS.UI.General.OpusLabel lblWeeks;
        internal OPUS.UI.General.OpusTextBox txtRecur;
        internal OPUS.UI.General.OpusLabel lblRecur;
        public OPUS.UI.General.OpusButton cmdOK;
        public OPUS.UI.General.OpusButton cmdCancel;
        public OPUS.UI.General.OpusButton cmdDelete;

		private void InitializeComponent()
		{
            this.grpRecurrencePeriod = new OPUS.UI.General.OpusGroupBox();
            this.lblEndOccur = new OPUS.UI.General.OpusLabel();
            this.txtEnd = new OPUS.UI.General.OpusTextBox();
            this.opEndDate = new OPUS.UI.General.OpusRadioButton();
            this.opEndOccur = new OPUS.UI.General.OpusRadioButton();
            this.dtpEnd = new OPUS.UI.General.OpusDateTimePicker();
            this.dtpStart = new OPUS.UI.General.OpusDateTimePicker();
            this.lblStart = new OPUS.UI.General.OpusLabel();
            this.grpRecurrence = new OPUS.UI.General.OpusGroupBox();
            this.lblWeeks = new OPUS.UI.General.OpusLabel();
            this.txtRecur = new OPUS.UI.General.OpusTextBox();
            this.lblRecur = new OPUS.UI.General.OpusLabel();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpRecurrencePeriod.SuspendLayout();
            this.grpRecurrence.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpRecurrencePeriod
            // 
            this.grpRecurrencePeriod.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpRecurrencePeriod.Controls.Add(this.lblEndOccur);
            this.grpRecurrencePeriod.Controls.Add(this.txtEnd);
            this.grpRecurrencePeriod.Controls.Add(this.opEndDate);
            this.grpRecurrencePeriod.Controls.Add(this.opEndOccur);
            this.grpRecurrencePeriod.Controls.Add(this.dtpEnd);
            this.grpRecurrencePeriod.Controls.Add(this.dtpStart);
            this.grpRecurrencePeriod.Controls.Add(this.lblStart);
            this.grpRecurrencePeriod.Location = new System.Drawing.Point(7, 69);
            this.grpRecurrencePeriod.Name = "grpRecurrencePeriod";
            this.grpRecurrencePeriod.Size = new System.Drawing.Size(458, 74);
            this.grpRecurrencePeriod.TabIndex = 2;
            this.grpRecurrencePeriod.TabStop = false;
            this.grpRecurrencePeriod.Text = "Recurrence period";
            // 
            // lblEndOccur
            // 
            this.lblEndOccur.Location = new System.Drawing.Point(376, 18);
            this.lblEndOccur.Name = "lblEndOccur";
            this.lblEndOccur.Size = new System.Drawing.Size(77, 16);
            this.lblEndOccur.TabIndex = 13;
            this.lblEndOccur.Text = "occurrences";
            // 
            // txtEnd
            // 
            this.errorProvider.SetAllowEmpty(this.txtEnd, true);
            this.errorProvider.SetFieldType(this.txtEnd, OPUS.UI.General.FieldType.NumberField);
            this.txtEnd.Location = new System.Drawing.Point(316, 16);
            this.errorProvider.SetMaxSize(this.txtEnd, 0);
            this.errorProvider.SetMinSize(this.txtEnd, 0);
            this.txtEnd.Name = "txtEnd";
            this.txtEnd.Size = new System.Drawing.Size(59, 20);
            this.txtEnd.TabIndex = 2;
            // 
            // opEndDate
            // 
            this.opEndDate.Location = new System.Drawing.Point(204, 41);
            this.opEndDate.Name = "opEndDate";
            this.opEndDate.Size = new System.Drawing.Size(106, 17);
            this.opEndDate.TabIndex = 5;
            this.opEndDate.Text = "End by:";
            // 
            // opEndOccur
            // 
            this.opEndOccur.Location = new System.Drawing.Point(204, 18);
            this.opEndOccur.Name = "opEndOccur";
            this.opEndOccur.Size = new System.Drawing.Size(106, 17);
            this.opEndOccur.TabIndex = 4;
            this.opEndOccur.Text = "End after:";
            // 
            // dtpEnd
            // 
            this.dtpEnd.CalendarDimensions = new System.Drawing.Size(4, 3);
            this.dtpEnd.Location = new System.Drawing.Point(316, 42);
            this.dtpEnd.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
            this.dtpEnd.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpEnd.Name = "dtpEnd";
            this.dtpEnd.Size = new System.Drawing.Size(95, 20);
            this.dtpEnd.TabIndex = 3;
            // 
            // dtpStart
            // 
            this.dtpStart.CalendarDimensions = new System.Drawing.Size(4, 3);
            this.dtpStart.Location = new System.Drawing.Point(90, 19);
            this.dtpStart.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
            this.dtpStart.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpStart.Name = "dtpStart";
            this.dtpStart.Size = new System.Drawing.Size(95, 20);
            this.dtpStart.TabIndex = 1;
            // 
            // lblStart
            // 
            this.lblStart.Location = new System.Drawing.Point(10, 19);
            this.lblStart.Name = "lblStart";
            this.lblStart.Size = new System.Drawing.Size(64, 16);
            this.lblStart.TabIndex = 0;
            this.lblStart.Text = "Start:";
            // 
            // grpRecurrence
            // 
            this.grpRecurrence.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpRecurrence.Controls.Add(this.lblWeeks);
            this.grpRecurrence.Controls.Add(this.txtRecur);
            this.grpRecurrence.Controls.Add(this.lblRecur);
            this.grpRecurrence.Location = new System.Drawing.Point(7, 8);
            this.grpRecurrence.Name = "grpRecurrence";
            this.grpRecurrence.Size = new System.Drawing.Size(458, 55);
            this.grpRecurrence.TabIndex = 1;
            this.grpRecurrence.TabStop = false;
            this.grpRecurrence.Text = "Recurrence";
            // 
            // lblWeeks
            // 
            this.lblWeeks.Location = new System.Drawing.Point(150, 25);
            this.lblWeeks.Name = "lblWeeks";
            this.lblWeeks.Size = new System.Drawing.Size(77, 16);
            this.lblWeeks.TabIndex = 16;
            this.lblWeeks.Text = "week(s)";
            // 
            // txtRecur
            // 
            this.errorProvider.SetAllowEmpty(this.txtRecur, false);
            this.errorProvider.SetFieldType(this.txtRecur, OPUS.UI.General.FieldType.IntField);
            this.errorProvider.SetIconAlignment(this.txtRecur, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtRecur.Location = new System.Drawing.Point(90, 23);
            this.errorProvider.SetMaxSize(this.txtRecur, 1440);
            this.errorProvider.SetMinSize(this.txtRecur, 1);
            this.txtRecur.Name = "txtRecur";
            this.txtRecur.Size = new System.Drawing.Size(59, 20);
            this.txtRecur.TabIndex = 1;
            // 
            // lblRecur
            // 
            this.lblRecur.Location = new System.Drawing.Point(10, 26);
            this.lblRecur.Name = "lblRecur";
            this.lblRecur.Size = new System.Drawing.Size(83, 16);
            this.lblRecur.TabIndex = 14;
            this.lblRecur.Text = "Recur every";
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdOK, OPUS.Main.Entity.EntityUndefined);
            this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdOK.Location = new System.Drawing.Point(304, 151);
            this.cmdOK.Name = "cmdOK";
            this.permissionProvider.SetPermission(this.cmdOK, OPUS.Main.Permission.ActionUndefined);
            this.cmdOK.Size = new System.Drawing.Size(76, 24);
            this.cmdOK.TabIndex = 3;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.EntityUndefined);
            this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCancel.Location = new System.Drawing.Point(386, 151);
            this.cmdCancel.Name = "cmdCancel";
            this.permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.ActionUndefined);
            this.cmdCancel.Size = new System.Drawing.Size(76, 24);
            this.cmdCancel.TabIndex = 27;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdDelete.BackColor = System.Drawing.Color.Transparent;
            this.cmdDelete.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdDelete, OPUS.Main.Entity.EntityUndefined);
            this.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDelete.Location = new System.Drawing.Point(7, 151);
            this.cmdDelete.Name = "cmdDelete";
            this.permissionProvider.SetPermission(this.cmdDelete, OPUS.Main.Permission.ActionUndefined);
            this.cmdDelete.Size = new System.Drawing.Size(76, 24);
            this.cmdDelete.TabIndex = 31;
            this.cmdDelete.Text = "&Delete";
            this.cmdDelete.UseVisualStyleBackColor = false;
            this.cmdDelete.Visible = false;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // 
            // frmBookingDuration
            // 
            this.AcceptButton = this.cmdOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(474, 184);
            this.Controls.Add(this.cmdDelete);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.grpRecurrence);
            this.Controls.Add(this.grpRecurrencePeriod);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmBookingDuration";
            this.ShowIcon = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Booking duration";
            this.Load += new System.EventHandler(this.frmBookingDuration_Load);
            this.Activated += new System.EventHandler(this.frmBookingDuration_Activated);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpRecurrencePeriod.ResumeLayout(false);
            this.grpRecurrencePeriod.PerformLayout();
            this.grpRecurrence.ResumeLayout(false);
            this.grpRecurrence.PerformLayout();
            this.ResumeLayout(false);

		}
		#endregion


	}
}
