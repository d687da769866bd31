/*
 * Builds the booking-category editor's controls, translates their captions and fills the colour
 * combo, then acts purely as a view. Each control event is caught by a private handler that raises
 * a matching public event, so the list painting, saving, closing, creating, deleting, selection,
 * colour, active-flag and name-change logic all live in whatever object subscribes. Exceptions
 * thrown by those subscribers are passed to HandleError instead of escaping the control's event.
 * The constructor's order matters: controls must exist before they are translated or filled.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
    /// <summary>
    ///     Summary description for frmBookingCategory.
    /// </summary>
    public class frmBookingCategory : frmBase
    {
        /// <summary>
        /// These buttons are anchored bottom-right; their Click handlers only raise Save_Click,
        /// Close_Click, New_Click and Delete_Click.
        /// </summary>
        public OpusButton cmdSave;
        public OpusButton cmdClose;
        public OpusButton cmdNew;
        /// <summary>
        /// InitializeComponent creates this button with Visible set to false, so it stays hidden
        /// unless other code shows it.
        /// </summary>
        public OpusButton cmdDelete;
        // Declarations
        public SchedulerControl.OpusColourCombo cboColour; // the colour combo (OPUS.UI.General.OpusColourComboBox in another version)
        private OpusLabel lblColour;
        /// <summary>
        /// The error provider treats this as a required text field of 1 to 25 characters, while the
        /// colour combo is a lookup field that may be left empty.
        /// </summary>
        public OpusTextBox txtBookingCategoryName;
        private OpusLabel lblCategoryName;
        public OpusListBox lstBookingCategory;
        public OpusCheckBox chkActive;
        /// <summary>
        ///     Required designer variable.
        /// </summary>
        private Container components;
        /// <summary>
        /// The list is OwnerDrawVariable, so the subscriber to this event paints each of its rows.
        /// </summary>
        public event DrawItemEventHandler BookingCategory_DrawItem;

        // Implementation of the Save Button click event with method delegation.
        public event EventHandler Save_Click;

        // Implementation of the Close Button click event with method delegation.
        public event EventHandler Close_Click;

        // Implementation of the Delete Button click event with method delegation.
        public event EventHandler Delete_Click;

        // Implementation of the New Button click event with method delegation.
        public event EventHandler New_Click;

        // Implementation of the BookingCategory selected index changed with method delegation.
        public event EventHandler BookingCategory_SelectedIndexChanged;

        // Implementation of the Colour selected index changed with method delegation.
        public event EventHandler Colour_SelectedIndexChanged;

        // Implementation of the Active check box changed with method delegation.
        public event EventHandler Active_CheckedChanged;

        // Implementation of the BookingCategory Name text changed with method delegation.
        public event EventHandler BookingCategoryName_TextChanged;

        public frmBookingCategory()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();

            // Runs after InitializeComponent because it overwrites captions on controls that
            // method creates.
            Translate();

            // Filled only after InitializeComponent has created the combo.
            cboColour.FillColourCombo(); // the other version's combo took a flag here (false); this one's list has no options
        }

        /// <summary>
        ///     Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Only on the disposing path is the designer container released; the base call runs in
            // both cases.
            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            cmdSave = new OpusButton();
            cmdClose = new OpusButton();
            cmdNew = new OpusButton();
            cmdDelete = new OpusButton();
            this.cboColour = new SchedulerControl.OpusColourCombo();
            this.lblColour = new OPUS.UI.General.OpusLabel();
            this.txtBookingCategoryName = new OPUS.UI.General.OpusTextBox();
            this.lblCategoryName = new OPUS.UI.General.OpusLabel();
            this.lstBookingCategory = new OpusListBox();
            this.chkActive = new OPUS.UI.General.OpusCheckBox();
            ((ISupportInitialize) (this.errorProvider)).BeginInit();
            SuspendLayout();
            //
            // errorProvider
            //
            this.errorProvider.ValidateOnLeave = false;
            // 
            // cmdSave
            // 
            cmdSave.Anchor = (AnchorStyles) (AnchorStyles.Bottom | AnchorStyles.Right);
            cmdSave.BackColor = Color.Transparent;
            cmdSave.DockingControl = null;
            cmdSave.ImeMode = ImeMode.NoControl;
            cmdSave.Location = new Point(251, 326);
            cmdSave.Name = "cmdSave";
            cmdSave.Size = new Size(76, 24);
            cmdSave.TabIndex = 15;
            cmdSave.Text = "&Save";
            cmdSave.UseVisualStyleBackColor = false;
            cmdSave.Click += new EventHandler(cmdSave_Click);
            // 
            // cmdClose
            // 
            cmdClose.Anchor = (AnchorStyles) (AnchorStyles.Bottom | AnchorStyles.Right);
            cmdClose.BackColor = Color.Transparent;
            cmdClose.DockingControl = null;
            cmdClose.ImeMode = ImeMode.NoControl;
            cmdClose.Location = new Point(333, 326);
            cmdClose.Name = "cmdClose";
            cmdClose.Size = new Size(76, 24);
            cmdClose.TabIndex = 22;
            cmdClose.Text = "&Close";
            cmdClose.UseVisualStyleBackColor = false;
            cmdClose.Click += new EventHandler(cmdClose_Click);
            // 
            // cmdNew
            // 
            cmdNew.Anchor = (AnchorStyles) (AnchorStyles.Bottom | AnchorStyles.Right);
            cmdNew.BackColor = Color.Transparent;
            cmdNew.DockingControl = null;
            cmdNew.ImeMode = ImeMode.NoControl;
            cmdNew.Location = new Point(169, 326);
            cmdNew.Name = "cmdNew";
            cmdNew.Size = new Size(76, 24);
            cmdNew.TabIndex = 25;
            cmdNew.Text = "&New";
            cmdNew.UseVisualStyleBackColor = false;
            cmdNew.Click += new EventHandler(cmdNew_Click);
            // 
            // cmdDelete
            // 
            cmdDelete.Anchor = (AnchorStyles) (AnchorStyles.Bottom | AnchorStyles.Right);
            cmdDelete.BackColor = Color.Transparent;
            cmdDelete.DockingControl = null;
            cmdDelete.ImeMode = ImeMode.NoControl;
            cmdDelete.Location = new Point(5, 327);
            cmdDelete.Name = "cmdDelete";
            cmdDelete.Size = new Size(76, 24);
            cmdDelete.TabIndex = 26;
            cmdDelete.Text = "&Delete";
            cmdDelete.UseVisualStyleBackColor = false;
            cmdDelete.Visible = false;
            cmdDelete.Click += new EventHandler(cmdDelete_Click);
            // 
            // cboColour
            // 
            this.errorProvider.SetAllowEmpty(this.cboColour, true);
            this.cboColour.Anchor = (System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
            this.cboColour.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
            this.cboColour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboColour, OPUS.UI.General.FieldType.LookupField);
            this.cboColour.Location = new System.Drawing.Point(219, 84);
            this.errorProvider.SetMaxSize(this.cboColour, 0);
            this.errorProvider.SetMinSize(this.cboColour, 0);
            this.cboColour.Name = "cboColour";
            this.cboColour.Size = new System.Drawing.Size(163, 21);
            this.cboColour.TabIndex = 33;
            this.cboColour.SelectedIndexChanged += new System.EventHandler(this.cboColour_SelectedIndexChanged);
            // 
            // lblColour
            // 
            this.lblColour.Anchor = (System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
            this.lblColour.BorderColor = System.Drawing.Color.Black;
            this.lblColour.BorderWidth = 1;
            this.lblColour.Location = new System.Drawing.Point(219, 66);
            this.lblColour.Name = "lblColour";
            this.lblColour.Size = new System.Drawing.Size(179, 14);
            this.lblColour.TabIndex = 32;
            this.lblColour.Text = "Colour:";
            // 
            // txtBookingCategoryName
            // 
            this.errorProvider.SetAllowEmpty(this.txtBookingCategoryName, false);
            this.txtBookingCategoryName.Anchor = (System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
            this.errorProvider.SetFieldType(this.txtBookingCategoryName, OPUS.UI.General.FieldType.TextField);
            this.txtBookingCategoryName.Location = new System.Drawing.Point(218, 38);
            this.errorProvider.SetMaxSize(this.txtBookingCategoryName, 25);
            this.errorProvider.SetMinSize(this.txtBookingCategoryName, 1);
            this.txtBookingCategoryName.Name = "txtBookingCategoryName";
            this.txtBookingCategoryName.Size = new System.Drawing.Size(161, 20);
            this.txtBookingCategoryName.TabIndex = 31;
            this.txtBookingCategoryName.TextChanged += new System.EventHandler(this.txtBookingCategoryName_TextChanged);
            // 
            // lblCategoryName
            // 
            this.lblCategoryName.Anchor = (System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
            this.lblCategoryName.BorderColor = System.Drawing.Color.Black;
            this.lblCategoryName.BorderWidth = 1;
            this.lblCategoryName.Location = new System.Drawing.Point(220, 16);
            this.lblCategoryName.Name = "lblCategoryName";
            this.lblCategoryName.Size = new System.Drawing.Size(179, 14);
            this.lblCategoryName.TabIndex = 30;
            this.lblCategoryName.Text = "Bookingcategory name:";
            // 
            // lstBookingCategory
            // 
            this.lstBookingCategory.Anchor = (System.Windows.Forms.AnchorStyles) (((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lstBookingCategory.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
            this.lstBookingCategory.Location = new System.Drawing.Point(8, 14);
            this.lstBookingCategory.Name = "lstBookingCategory";
            this.lstBookingCategory.Size = new System.Drawing.Size(205, 303);
            this.lstBookingCategory.TabIndex = 29;
            this.lstBookingCategory.DrawItem += new DrawItemEventHandler(lstBookingCategory_DrawItem);
            this.lstBookingCategory.SelectedIndexChanged += new System.EventHandler(this.lstBookingCategory_SelectedIndexChanged);
            // 
            // chkActive
            // 
            this.chkActive.AutoSize = true;
            this.chkActive.DockingControl = null;
            this.chkActive.Location = new System.Drawing.Point(218, 120);
            this.chkActive.Name = "chkActive";
            this.chkActive.Size = new System.Drawing.Size(56, 17);
            this.chkActive.TabIndex = 34;
            this.chkActive.Text = "Active";
            this.chkActive.UseVisualStyleBackColor = true;
            this.chkActive.CheckedChanged += new System.EventHandler(this.chkActive_CheckedChanged);
            // 
            // frmBookingCategory
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(412, 358);
            this.Controls.Add(this.chkActive);
            this.Controls.Add(this.cboColour);
            this.Controls.Add(this.lblColour);
            this.Controls.Add(this.txtBookingCategoryName);
            this.Controls.Add(this.lblCategoryName);
            this.Controls.Add(this.lstBookingCategory);
            this.Controls.Add(cmdDelete);
            this.Controls.Add(cmdNew);
            this.Controls.Add(cmdClose);
            this.Controls.Add(cmdSave);
            this.Name = "frmBookingCategory";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "BookingCategory";
            ((System.ComponentModel.ISupportInitialize) (this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private void lstBookingCategory_DrawItem(object sender, DrawItemEventArgs e)
        {
            // A failure in the subscriber's painting is handed to HandleError rather than escaping
            // the paint event.
            try
            {
                BookingCategory_DrawItem(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // Implementation of the Save button click.
        private void cmdSave_Click(object sender, EventArgs e)
        {
            // Same forwarding pattern: the subscriber does the work and HandleError receives
            // anything it throws.
            try
            {
                Save_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // Implementation of the Close button click.
        private void cmdClose_Click(object sender, EventArgs e)
        {
            try
            {
                Close_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // Implementation of the Delete button click.
        private void cmdDelete_Click(object sender, EventArgs e)
        {
            try
            {
                Delete_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // Implementation of the New button click.
        private void cmdNew_Click(object sender, EventArgs e)
        {
            try
            {
                New_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // Implementation of the lstBookingCategory selected index changed click.
        private void lstBookingCategory_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                BookingCategory_SelectedIndexChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // Implementation of the cboColour selected index changed click.
        private void cboColour_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // This wrapper checks for a subscriber first, so changing the colour with no
                // listener attached does nothing.
                if (Colour_SelectedIndexChanged != null)
                {
                    Colour_SelectedIndexChanged(sender, e);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void Translate()
        {
            // The empty catch means a failure partway keeps what was already set; if the colour
            // label's resource throws, the buttons stay translated while the labels, title and
            // check box keep the designer's text.
            try
            {
                // Each call passes a resource key and the same caption the designer set.
                cmdSave.Text = GetString("cmdSave_Text", "&Save", false);
                cmdClose.Text = GetString("cmdClose_Text", "&Close", false);
                cmdNew.Text = GetString("cmdNew_Text", "&New", false);
                cmdDelete.Text = GetString("cmdDelete_Text", "&Delete", false);
                // A colon is appended to the resource text, so a resource of "Colour" shows as
                // "Colour:".
                lblColour.Text = Properties.Resources.ResText_Colour + ":";
                lblCategoryName.Text = Properties.Resources.frmBookingCategory_lblCategoryName_Text + ":";
                Text = Properties.Resources.ResText_BookingCategory;
                chkActive.Text = Properties.Resources.frmBookingCategory_chkActive_Text;
            }
            catch
            {
            }
        }

        // Implementation of the chkActive check box.
        private void chkActive_CheckedChanged(object sender, EventArgs e)
        {
            // Forwards the check change to Active_CheckedChanged; HandleError gets any exception.
            try
            {
                Active_CheckedChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // Implementation of txtBookingCategoryName text changed.
        private void txtBookingCategoryName_TextChanged(object sender, EventArgs e)
        {
            // Forwards each edit to BookingCategoryName_TextChanged, reporting failures through
            // HandleError.
            try
            {
                BookingCategoryName_TextChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
