/*
 * Shows one treatment as a WinForms control: a collapsible properties panel above a grid of
 * treatment rows. The properties panel holds priority and category combo boxes, a description, a
 * price and earnings fields. The control raises no events of its own. The host assigns delegates
 * through four properties, and the button and combo-box handlers forward to them, swallowing any
 * exception. Rows are dragged out of the grid with the right mouse button and dropped on a grid of
 * this control, which appends a copy while the source removes its row when the drop reports a
 * move. The constructor builds the controls, sets label texts and fills priorities;
 * InitTreatmentGrid is a separate call that configures the grid's columns.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using System.Drawing.Drawing2D;
using System.Drawing.Text;

namespace OPUS.UI.Scheduler
{
    public class ctrlTreatment : UserControl
    {
        BindingManagerBase _bindingManager = null;

        public delegate void DeleteTreatmentDelegate(string name);
        /// <summary>
        /// Called with btnDeleteTreatment.Name, so the host identifies the treatment by whatever
        /// name it gave that button.
        /// </summary>
        private DeleteTreatmentDelegate _deleteTreatmentDelegate = null;


        public delegate void PriorityIndexChangedDelegate(int index);
        private PriorityIndexChangedDelegate _priortityIndexChangedDelegate = null;

        public delegate void CategoryIndexChangedDelegate(int index);
        private CategoryIndexChangedDelegate _categoryIndexChangedDelegate = null;

        /// <summary>
        /// Receives the integer parsed from btnShowHide.Name and the properties panel's current
        /// height, which the designer keeps between 25 and 125.
        /// </summary>
        public delegate void ShowHideClickDelegate(int id, int height);
        private ShowHideClickDelegate _showHidClickDelegate = null;

        private System.ComponentModel.IContainer components = null;
        private OpusPanel pnlTreatmentGrid;
        private OpusLabel lblTreatments;
        private OpusLabel lblTreatmentsLength;
        private OpusLabel lblTreatmentDescription;
        private OpusLabel lblTreatmentCategory;
        private OpusLabel lblTreatmentPride;
        private OpusGroupBox gbTreatmentEarnings;
        private OpusLabel lblTreatmentEarningsPerHour;
        private OpusLabel lblTreatmentSum;
        private OpusTextBox txtEarningPerHourDentist;
        private OpusTextBox txtTreatmentEarningPerHour;
        private OpusTextBox txtEarningSum;
        private OpusLabel lblEarningPerHourDentist;
        private OpusLabel lblTreatmentBooked;
        private OpusLabel lblTreatmentPriority;
        public OpusLabel lblTreatmentNumber;
        public OpusPanel pnlTreatmentProperties;
        public OpusDeleteButton btnDeleteTreatment;
        private OpusLabel lblTreatmentBookedDate;
        public OpusButton btnShowHide;
        public OpusComboBox cboTreatmentCategory;
        public OpusTextBox txtTreatmentDescription;
        public OpusTextBox txtTreatmentPride;
        public OpusComboBox cboTreatmentPriotity;
        public OpusTextBox txtTreatmentLength;
        private DataGridViewTextBoxColumn JournalID;
        private DataGridViewTextBoxColumn TakstID;
        private DataGridViewTextBoxColumn Tann;
        private DataGridViewTextBoxColumn Surface;
        private DataGridViewTextBoxColumn Text;
        private DataGridViewTextBoxColumn Amount;
        public OpusDataGridView gridTreatments;

        /// <summary>
        /// InitializeComponent has to run first, because Translate and FillPriorityComboBox write
        /// to controls it creates.
        /// </summary>
        public ctrlTreatment()
        {
            InitializeComponent();
            Translate();
            FillPriorityComboBox();
        }

        public DeleteTreatmentDelegate DeleteTreatment
        {
            set { _deleteTreatmentDelegate = value; }
            get { return _deleteTreatmentDelegate; }
        }

        public PriorityIndexChangedDelegate PriotityIndexChanged
        {
            set { _priortityIndexChangedDelegate = value; }
            get { return _priortityIndexChangedDelegate; }
        }


        public CategoryIndexChangedDelegate CategoryIndexChanged
        {
            set { _categoryIndexChangedDelegate = value; }
            get { return _categoryIndexChangedDelegate; }
        }

        public ShowHideClickDelegate ShowHideClick
        {
            set { _showHidClickDelegate = value; }
            get { return _showHidClickDelegate; }
        }

        /// <summary>
        /// Any exception thrown by the host's handler is caught and dropped, so a failed delete
        /// leaves the control as it was with no message.
        /// </summary>
        private void btnDeleteTreatment_Click(object sender, EventArgs e)
        {
            try
            {
                if (_deleteTreatmentDelegate != null)
                {
                    _deleteTreatmentDelegate(btnDeleteTreatment.Name);
                }

            }
            catch { }
        }

        /// <summary>
        /// The index is zero-based, so priority 1 arrives as 0. Clearing the selection forwards -1.
        /// The constructor's reset to -1 is not forwarded, because no delegate is assigned yet.
        /// </summary>
        private void cboTreatmentPriotity_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                if (_priortityIndexChangedDelegate != null)
                {
                    _priortityIndexChangedDelegate(cboTreatmentPriotity.SelectedIndex);
                }

            }
            catch { }

        }

        private void cboTreatmentCategory_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                if (_categoryIndexChangedDelegate != null)
                {
                    _categoryIndexChangedDelegate(cboTreatmentCategory.SelectedIndex);
                }

            }
            catch { }
        }

        /// <summary>
        /// int.Parse needs btnShowHide.Name to hold an integer. With the designer name
        /// "btnShowHide" it throws FormatException, which is caught, and the delegate is never
        /// called.
        /// </summary>
        private void btnShowHide_Click(object sender, EventArgs e)
        {
            try
            {
                if (_showHidClickDelegate != null)
                {
                    _showHidClickDelegate(int.Parse(btnShowHide.Name), pnlTreatmentProperties.Height);
                }
            }
            catch { }            
        }

        /// <summary>
        /// Adds priorities 1 to 10, each with ID equal to its shown number, so priority i sits at
        /// index i-1. Ending with SelectedIndex -1 leaves the box blank until something is chosen.
        /// </summary>
        private void FillPriorityComboBox()
        {
            for (int i = 1; i <= 10; i++)
            {
                cboTreatmentPriotity.Items.Add(new CboItemOpus(i, i.ToString()));
            }
            cboTreatmentPriotity.DisplayMember = "DisplayedName";
            cboTreatmentPriotity.ValueMember = "ID";
            cboTreatmentPriotity.SelectedIndex = -1;
        }

        /// <summary>
        /// Columns are looked up by their designer Name, so renaming a column breaks these lines
        /// with a null reference. With AutoGenerateColumns off, bound data fills only columns whose
        /// DataPropertyName matches. The header texts set here replace the designer's.
        /// </summary>
        public void InitTreatmentGrid()
        {
            gridTreatments.AutoGenerateColumns = false;
            gridTreatments.CurrentCell = null;
            gridTreatments.Columns["TakstID"].Visible = false;
            gridTreatments.Columns["Surface"].HeaderText = "Yta";
            gridTreatments.Columns["Surface"].Width = 40;
            gridTreatments.Columns["Tann"].HeaderText = "Tand";
            gridTreatments.Columns["Tann"].Width = 40;
            gridTreatments.Columns["Text"].HeaderText = "Text";
            gridTreatments.Columns["Text"].Width = 200;
            gridTreatments.Columns["Amount"].HeaderText = "Arvode";
            gridTreatments.Columns["Amount"].Width = 80;
        }

        /// <summary>
        /// Draws a two-pixel frame: a lighter outer line on the edge and a darker line one pixel
        /// inside. The sizes are reduced by 1 and 3 because DrawRectangle covers width+1 pixels.
        /// </summary>
        protected override void OnPaint(PaintEventArgs paintEventArgs)
        {
            base.OnPaint(paintEventArgs);
            paintEventArgs.Graphics.DrawRectangle(new Pen(new SolidBrush(Color.FromArgb(160, 160, 160))), 0, 0, Width - 1, Height - 1);
            paintEventArgs.Graphics.DrawRectangle(new Pen(new SolidBrush(Color.FromArgb(105, 105, 105))), 1, 1, Width - 3, Height - 3);
        }

        /// <summary>
        /// Replaces the designer's placeholder label texts with resource strings, so the shown text
        /// comes from Properties.Resources.
        /// </summary>
        private void Translate()
        {
            this.lblEarningPerHourDentist.Text = Properties.Resources.ctrlTreatment_EarningPerHourDentist;
            this.lblTreatments.Text = Properties.Resources.ctrlTreatment_Treatments;
            this.lblTreatmentBooked.Text = Properties.Resources.ctrlTreatment_TreatmentBooked;
            this.lblTreatmentCategory.Text = Properties.Resources.ctrlTreatment_TreatmentCategory;
            this.lblTreatmentDescription.Text = Properties.Resources.ctrlTreatment_TreatmentDescription;
            this.lblTreatmentEarningsPerHour.Text = Properties.Resources.ctrlTreatment_EarningsPerHour;
            this.lblTreatmentPride.Text = Properties.Resources.ctrlTreatment_TreatmentPride;
            this.lblTreatmentPriority.Text = Properties.Resources.ctrlTreatment_TreatmentPriority;
            this.lblTreatmentsLength.Text = Properties.Resources.ctrlTreatment_TreatmentLength;
            this.lblTreatmentSum.Text = Properties.Resources.ctrlTreatment_TreatmentSum;
            this.gbTreatmentEarnings.Text = Properties.Resources.ctrlTreatment_GropBox_TreatmentEarnings_Text;


        }

        /// <summary>
        /// Only a DataGridViewRow payload gets Move. Any other data keeps the default None, so the
        /// drop is refused and DragDrop never fires.
        /// </summary>
        private void gridTreatments_DragEnter(object sender, DragEventArgs e)
        {
            if (e.Data.GetDataPresent(typeof(DataGridViewRow)))
                e.Effect = DragDropEffects.Move;


        }

        /// <summary>
        /// Clone copies the row's structure but not its cell values, so the values are copied cell
        /// by cell. The copy is appended to the end of this grid.
        /// </summary>
        private void gridTreatments_DragDrop(object sender, DragEventArgs e)
        {
            DataGridViewRow dataGridViewRow = e.Data.GetData(typeof(DataGridViewRow)) as DataGridViewRow;
            if (dataGridViewRow != null)
            {
                DataGridViewRow newRow = dataGridViewRow.Clone() as DataGridViewRow;
                for (int i = 0; i < newRow.Cells.Count; i++)
                    newRow.Cells[i].Value = dataGridViewRow.Cells[i].Value;
                gridTreatments.Rows.Add(newRow);
            }
        }

        /// <summary>
        /// Right-button presses start a drag; left-button presses keep normal grid behaviour. The
        /// selection is cleared first so that only the dragged row stays selected.
        /// </summary>
        private void gridTreatments_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                foreach (DataGridViewRow row in gridTreatments.Rows)
                {
                    row.Selected = false;
                }


                DataGridView.HitTestInfo hit = gridTreatments.HitTest(e.X, e.Y);
                // Header hits give RowIndex -1, and the new-row placeholder cannot be moved; both
                // end the drag before it starts.
                if (hit.RowIndex < 0 || gridTreatments.Rows[hit.RowIndex].IsNewRow)
                    return;
                gridTreatments.Rows[hit.RowIndex].Selected = true;
                // DoDragDrop blocks until the drop finishes. When row 2 of 5 is dropped on this
                // same grid, its copy is appended after it, so index 2 still names the original
                // when it is removed.
                DragDropEffects dropEffect = gridTreatments.DoDragDrop(gridTreatments.Rows[hit.RowIndex], DragDropEffects.All);
                // The row is removed only after DoDragDrop returns and only when the drop reported
                // a move, so a row dropped nowhere or refused is kept; the drop target adds a copy,
                // not this row object.
                if (dropEffect == DragDropEffects.Move)
                    gridTreatments.Rows.RemoveAt(hit.RowIndex);
            }
        }

        /// <summary>
        /// Owner-draws category items, which must be CboColourItemOpus; any other item makes the
        /// cast throw, and the catch leaves only the background drawn. Index -1, the empty edit
        /// area, also gets just the background.
        /// </summary>
        private void cboTreatmentCategory_DrawItem(object sender, DrawItemEventArgs e)
        {
            try
            {
                int index = e.Index;
                e.DrawBackground();
                if (index > -1)
                {
                    CboColourItemOpus item = (CboColourItemOpus)cboTreatmentCategory.Items[index];


                    if (item.KnownColourName.ToString() != "BREAK")
                    {
                        // A 16-pixel colour swatch is inset by 2 pixels, and the text starts 20
                        // pixels in, just past it.
                        Rectangle r = e.Bounds;
                        Rectangle r2 = e.Bounds;
                        r2.X = r2.X + 2;
                        r2.Y = r2.Y + 2;
                        r2.Width = 16;
                        r2.Height = r2.Height - 4;
                        SolidBrush fillBrush = new SolidBrush(Color.FromArgb(item.ArgbColour));
                        e.Graphics.FillRectangle(fillBrush, r2);
                        fillBrush.Dispose();
                        e.Graphics.DrawRectangle(System.Drawing.SystemPens.ControlDarkDark, r2);
                        r.X = r.X + 20;
                        r.Width = r.Width - 20;
                        Brush b;
                        if ((e.State & DrawItemState.Selected) == DrawItemState.Selected)
                        {
                            b = SystemBrushes.HighlightText;
                        }
                        else
                        {
                            b = SystemBrushes.ControlText;
                        }
                        e.Graphics.DrawString(item.DisplayedName, e.Font, b, r);
                    }

                    else if (item.KnownColourName.ToString() == "BREAK")
                    {
                        // A BREAK item is drawn as a dark grey bar inset 5 pixels top and bottom
                        // and 4 at each side; with bounds 21 high, the bar is 11 high. It returns
                        // early, so it never gets a focus rectangle.
                        Rectangle r3 = e.Bounds;
                        r3.Y += 5;
                        r3.Height -= 10;
                        r3.X += 4;
                        r3.Width -= 8;
                        e.Graphics.FillRectangle(Brushes.DarkGray, r3);
                        return;
                    }
                }

                // Once the background and the rectangle have been drawn we
                // check to see if the item is 
                // selected and draw the focus rectangle around it.
                if ((e.State & DrawItemState.Selected) == DrawItemState.Selected)
                {
                    e.DrawFocusRectangle();
                }
            }
            catch (Exception)
            { }

        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The properties panel is docked top and capped between 25 and 125 high; the grid panel is
        /// docked bottom. The control grows and shrinks between 165 and 270 high, so collapsing the
        /// properties panel shrinks the whole control. The grid's AllowDrop enables the drag
        /// handlers. JournalID is hidden. Amount uses format C2, a currency with two decimals in
        /// the current culture.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlTreatment));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            this.pnlTreatmentProperties = new OPUS.UI.General.OpusPanel();
            this.cboTreatmentCategory = new OPUS.UI.General.OpusComboBox();
            this.btnDeleteTreatment = new OPUS.UI.General.OpusDeleteButton();
            this.lblTreatmentNumber = new OPUS.UI.General.OpusLabel();
            this.cboTreatmentPriotity = new OPUS.UI.General.OpusComboBox();
            this.lblTreatmentPriority = new OPUS.UI.General.OpusLabel();
            this.btnShowHide = new OPUS.UI.General.OpusButton();
            this.lblTreatmentCategory = new OPUS.UI.General.OpusLabel();
            this.lblTreatmentPride = new OPUS.UI.General.OpusLabel();
            this.txtTreatmentDescription = new OPUS.UI.General.OpusTextBox();
            this.gbTreatmentEarnings = new OPUS.UI.General.OpusGroupBox();
            this.lblEarningPerHourDentist = new OPUS.UI.General.OpusLabel();
            this.txtEarningPerHourDentist = new OPUS.UI.General.OpusTextBox();
            this.txtTreatmentEarningPerHour = new OPUS.UI.General.OpusTextBox();
            this.txtEarningSum = new OPUS.UI.General.OpusTextBox();
            this.lblTreatmentEarningsPerHour = new OPUS.UI.General.OpusLabel();
            this.lblTreatmentSum = new OPUS.UI.General.OpusLabel();
            this.txtTreatmentPride = new OPUS.UI.General.OpusTextBox();
            this.lblTreatmentDescription = new OPUS.UI.General.OpusLabel();
            this.pnlTreatmentGrid = new OPUS.UI.General.OpusPanel();
            this.lblTreatmentBookedDate = new OPUS.UI.General.OpusLabel();
            this.lblTreatmentBooked = new OPUS.UI.General.OpusLabel();
            this.txtTreatmentLength = new OPUS.UI.General.OpusTextBox();
            this.lblTreatmentsLength = new OPUS.UI.General.OpusLabel();
            this.lblTreatments = new OPUS.UI.General.OpusLabel();
            this.gridTreatments = new OPUS.UI.General.OpusDataGridView();
            this.JournalID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.TakstID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Tann = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Surface = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Text = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Amount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlTreatmentProperties.SuspendLayout();
            this.gbTreatmentEarnings.SuspendLayout();
            this.pnlTreatmentGrid.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridTreatments)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlTreatmentProperties
            // 
            this.pnlTreatmentProperties.Controls.Add(this.cboTreatmentCategory);
            this.pnlTreatmentProperties.Controls.Add(this.btnDeleteTreatment);
            this.pnlTreatmentProperties.Controls.Add(this.lblTreatmentNumber);
            this.pnlTreatmentProperties.Controls.Add(this.cboTreatmentPriotity);
            this.pnlTreatmentProperties.Controls.Add(this.lblTreatmentPriority);
            this.pnlTreatmentProperties.Controls.Add(this.btnShowHide);
            this.pnlTreatmentProperties.Controls.Add(this.lblTreatmentCategory);
            this.pnlTreatmentProperties.Controls.Add(this.lblTreatmentPride);
            this.pnlTreatmentProperties.Controls.Add(this.txtTreatmentDescription);
            this.pnlTreatmentProperties.Controls.Add(this.gbTreatmentEarnings);
            this.pnlTreatmentProperties.Controls.Add(this.txtTreatmentPride);
            this.pnlTreatmentProperties.Controls.Add(this.lblTreatmentDescription);
            this.pnlTreatmentProperties.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTreatmentProperties.Location = new System.Drawing.Point(0, 0);
            this.pnlTreatmentProperties.MaximumSize = new System.Drawing.Size(600, 125);
            this.pnlTreatmentProperties.MinimumSize = new System.Drawing.Size(600, 25);
            this.pnlTreatmentProperties.Name = "pnlTreatmentProperties";
            this.pnlTreatmentProperties.Size = new System.Drawing.Size(600, 125);
            this.pnlTreatmentProperties.TabIndex = 8;
            // 
            // cboTreatmentCategory
            // 
            this.cboTreatmentCategory.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
            this.cboTreatmentCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTreatmentCategory.IntegralHeight = false;
            this.cboTreatmentCategory.Location = new System.Drawing.Point(105, 67);
            this.cboTreatmentCategory.Name = "cboTreatmentCategory";
            this.cboTreatmentCategory.Size = new System.Drawing.Size(120, 21);
            this.cboTreatmentCategory.TabIndex = 2;
            this.cboTreatmentCategory.DrawItem += new System.Windows.Forms.DrawItemEventHandler(this.cboTreatmentCategory_DrawItem);
            // 
            // btnDeleteTreatment
            // 
            this.btnDeleteTreatment.BackColor = System.Drawing.Color.Transparent;
            this.btnDeleteTreatment.DockingControl = null;
            this.btnDeleteTreatment.Image = ((System.Drawing.Image)(resources.GetObject("btnDeleteTreatment.Image")));
            this.btnDeleteTreatment.Location = new System.Drawing.Point(62, 3);
            this.btnDeleteTreatment.Name = "btnDeleteTreatment";
            this.btnDeleteTreatment.Size = new System.Drawing.Size(25, 20);
            this.btnDeleteTreatment.TabIndex = 12;
            this.btnDeleteTreatment.UseVisualStyleBackColor = false;
            this.btnDeleteTreatment.Click += new System.EventHandler(this.btnDeleteTreatment_Click);
            // 
            // lblTreatmentNumber
            // 
            this.lblTreatmentNumber.AutoSize = true;
            this.lblTreatmentNumber.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentNumber.BorderWidth = 1;
            this.lblTreatmentNumber.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblTreatmentNumber.Location = new System.Drawing.Point(5, 3);
            this.lblTreatmentNumber.Name = "lblTreatmentNumber";
            this.lblTreatmentNumber.Size = new System.Drawing.Size(19, 20);
            this.lblTreatmentNumber.TabIndex = 11;
            this.lblTreatmentNumber.Text = "1";
            // 
            // cboTreatmentPriotity
            // 
            this.cboTreatmentPriotity.FormattingEnabled = true;
            this.cboTreatmentPriotity.IntegralHeight = false;
            this.cboTreatmentPriotity.Location = new System.Drawing.Point(105, 40);
            this.cboTreatmentPriotity.Name = "cboTreatmentPriotity";
            this.cboTreatmentPriotity.Size = new System.Drawing.Size(120, 21);
            this.cboTreatmentPriotity.TabIndex = 1;
            this.cboTreatmentPriotity.SelectedIndexChanged += new System.EventHandler(this.cboTreatmentPriotity_SelectedIndexChanged);
            // 
            // lblTreatmentPriority
            // 
            this.lblTreatmentPriority.AutoSize = true;
            this.lblTreatmentPriority.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentPriority.BorderWidth = 1;
            this.lblTreatmentPriority.Location = new System.Drawing.Point(6, 43);
            this.lblTreatmentPriority.Name = "lblTreatmentPriority";
            this.lblTreatmentPriority.Size = new System.Drawing.Size(88, 13);
            this.lblTreatmentPriority.TabIndex = 8;
            this.lblTreatmentPriority.Text = "Treatment priority";
            // 
            // btnShowHide
            // 
            this.btnShowHide.DockingControl = null;
            this.btnShowHide.Location = new System.Drawing.Point(29, 3);
            this.btnShowHide.Name = "btnShowHide";
            this.btnShowHide.Size = new System.Drawing.Size(25, 20);
            this.btnShowHide.TabIndex = 7;
            this.btnShowHide.Text = "...";
            this.btnShowHide.UseVisualStyleBackColor = true;
            this.btnShowHide.Click += new System.EventHandler(this.btnShowHide_Click);
            // 
            // lblTreatmentCategory
            // 
            this.lblTreatmentCategory.AutoSize = true;
            this.lblTreatmentCategory.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentCategory.BorderWidth = 1;
            this.lblTreatmentCategory.Location = new System.Drawing.Point(6, 71);
            this.lblTreatmentCategory.Name = "lblTreatmentCategory";
            this.lblTreatmentCategory.Size = new System.Drawing.Size(99, 13);
            this.lblTreatmentCategory.TabIndex = 2;
            this.lblTreatmentCategory.Text = "Treatment category";
            // 
            // lblTreatmentPride
            // 
            this.lblTreatmentPride.AutoSize = true;
            this.lblTreatmentPride.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentPride.BorderWidth = 1;
            this.lblTreatmentPride.Location = new System.Drawing.Point(6, 97);
            this.lblTreatmentPride.Name = "lblTreatmentPride";
            this.lblTreatmentPride.Size = new System.Drawing.Size(84, 13);
            this.lblTreatmentPride.TabIndex = 5;
            this.lblTreatmentPride.Text = "Treatemen pride";
            // 
            // txtTreatmentDescription
            // 
            this.txtTreatmentDescription.Location = new System.Drawing.Point(231, 40);
            this.txtTreatmentDescription.Multiline = true;
            this.txtTreatmentDescription.Name = "txtTreatmentDescription";
            this.txtTreatmentDescription.Size = new System.Drawing.Size(133, 74);
            this.txtTreatmentDescription.TabIndex = 4;
            // 
            // gbTreatmentEarnings
            // 
            this.gbTreatmentEarnings.Controls.Add(this.lblEarningPerHourDentist);
            this.gbTreatmentEarnings.Controls.Add(this.txtEarningPerHourDentist);
            this.gbTreatmentEarnings.Controls.Add(this.txtTreatmentEarningPerHour);
            this.gbTreatmentEarnings.Controls.Add(this.txtEarningSum);
            this.gbTreatmentEarnings.Controls.Add(this.lblTreatmentEarningsPerHour);
            this.gbTreatmentEarnings.Controls.Add(this.lblTreatmentSum);
            this.gbTreatmentEarnings.Location = new System.Drawing.Point(372, 24);
            this.gbTreatmentEarnings.Name = "gbTreatmentEarnings";
            this.gbTreatmentEarnings.Size = new System.Drawing.Size(219, 97);
            this.gbTreatmentEarnings.TabIndex = 6;
            this.gbTreatmentEarnings.TabStop = false;
            this.gbTreatmentEarnings.Text = "Treatment earnings";
            // 
            // lblEarningPerHourDentist
            // 
            this.lblEarningPerHourDentist.AutoSize = true;
            this.lblEarningPerHourDentist.BorderColor = System.Drawing.Color.Black;
            this.lblEarningPerHourDentist.BorderWidth = 1;
            this.lblEarningPerHourDentist.Location = new System.Drawing.Point(6, 73);
            this.lblEarningPerHourDentist.Name = "lblEarningPerHourDentist";
            this.lblEarningPerHourDentist.Size = new System.Drawing.Size(98, 13);
            this.lblEarningPerHourDentist.TabIndex = 5;
            this.lblEarningPerHourDentist.Text = "Earnings/h(Dentist)";
            // 
            // txtEarningPerHourDentist
            // 
            this.txtEarningPerHourDentist.Location = new System.Drawing.Point(113, 70);
            this.txtEarningPerHourDentist.Name = "txtEarningPerHourDentist";
            this.txtEarningPerHourDentist.Size = new System.Drawing.Size(100, 20);
            this.txtEarningPerHourDentist.TabIndex = 7;
            // 
            // txtTreatmentEarningPerHour
            // 
            this.txtTreatmentEarningPerHour.Location = new System.Drawing.Point(113, 44);
            this.txtTreatmentEarningPerHour.Name = "txtTreatmentEarningPerHour";
            this.txtTreatmentEarningPerHour.Size = new System.Drawing.Size(100, 20);
            this.txtTreatmentEarningPerHour.TabIndex = 6;
            // 
            // txtEarningSum
            // 
            this.txtEarningSum.Location = new System.Drawing.Point(113, 16);
            this.txtEarningSum.Name = "txtEarningSum";
            this.txtEarningSum.Size = new System.Drawing.Size(100, 20);
            this.txtEarningSum.TabIndex = 5;
            // 
            // lblTreatmentEarningsPerHour
            // 
            this.lblTreatmentEarningsPerHour.AutoSize = true;
            this.lblTreatmentEarningsPerHour.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentEarningsPerHour.BorderWidth = 1;
            this.lblTreatmentEarningsPerHour.Location = new System.Drawing.Point(6, 47);
            this.lblTreatmentEarningsPerHour.Name = "lblTreatmentEarningsPerHour";
            this.lblTreatmentEarningsPerHour.Size = new System.Drawing.Size(59, 13);
            this.lblTreatmentEarningsPerHour.TabIndex = 1;
            this.lblTreatmentEarningsPerHour.Text = "Earnings/h";
            // 
            // lblTreatmentSum
            // 
            this.lblTreatmentSum.AutoSize = true;
            this.lblTreatmentSum.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentSum.BorderWidth = 1;
            this.lblTreatmentSum.Location = new System.Drawing.Point(6, 19);
            this.lblTreatmentSum.Name = "lblTreatmentSum";
            this.lblTreatmentSum.Size = new System.Drawing.Size(28, 13);
            this.lblTreatmentSum.TabIndex = 0;
            this.lblTreatmentSum.Text = "Sum";
            // 
            // txtTreatmentPride
            // 
            this.txtTreatmentPride.Location = new System.Drawing.Point(105, 94);
            this.txtTreatmentPride.Name = "txtTreatmentPride";
            this.txtTreatmentPride.Size = new System.Drawing.Size(120, 20);
            this.txtTreatmentPride.TabIndex = 3;
            // 
            // lblTreatmentDescription
            // 
            this.lblTreatmentDescription.AutoSize = true;
            this.lblTreatmentDescription.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentDescription.BorderWidth = 1;
            this.lblTreatmentDescription.Location = new System.Drawing.Point(228, 24);
            this.lblTreatmentDescription.Name = "lblTreatmentDescription";
            this.lblTreatmentDescription.Size = new System.Drawing.Size(109, 13);
            this.lblTreatmentDescription.TabIndex = 0;
            this.lblTreatmentDescription.Text = "Treatment description";
            // 
            // pnlTreatmentGrid
            // 
            this.pnlTreatmentGrid.Controls.Add(this.lblTreatmentBookedDate);
            this.pnlTreatmentGrid.Controls.Add(this.lblTreatmentBooked);
            this.pnlTreatmentGrid.Controls.Add(this.txtTreatmentLength);
            this.pnlTreatmentGrid.Controls.Add(this.lblTreatmentsLength);
            this.pnlTreatmentGrid.Controls.Add(this.lblTreatments);
            this.pnlTreatmentGrid.Controls.Add(this.gridTreatments);
            this.pnlTreatmentGrid.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlTreatmentGrid.Location = new System.Drawing.Point(0, 125);
            this.pnlTreatmentGrid.Name = "pnlTreatmentGrid";
            this.pnlTreatmentGrid.Size = new System.Drawing.Size(600, 140);
            this.pnlTreatmentGrid.TabIndex = 1;
            // 
            // lblTreatmentBookedDate
            // 
            this.lblTreatmentBookedDate.AutoSize = true;
            this.lblTreatmentBookedDate.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentBookedDate.BorderWidth = 1;
            this.lblTreatmentBookedDate.Location = new System.Drawing.Point(156, 7);
            this.lblTreatmentBookedDate.Name = "lblTreatmentBookedDate";
            this.lblTreatmentBookedDate.Size = new System.Drawing.Size(0, 13);
            this.lblTreatmentBookedDate.TabIndex = 5;
            // 
            // lblTreatmentBooked
            // 
            this.lblTreatmentBooked.AutoSize = true;
            this.lblTreatmentBooked.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentBooked.BorderWidth = 1;
            this.lblTreatmentBooked.Location = new System.Drawing.Point(102, 8);
            this.lblTreatmentBooked.Name = "lblTreatmentBooked";
            this.lblTreatmentBooked.Size = new System.Drawing.Size(47, 13);
            this.lblTreatmentBooked.TabIndex = 4;
            this.lblTreatmentBooked.Text = "Booked:";
            // 
            // txtTreatmentLength
            // 
            this.txtTreatmentLength.Location = new System.Drawing.Point(485, 3);
            this.txtTreatmentLength.Name = "txtTreatmentLength";
            this.txtTreatmentLength.Size = new System.Drawing.Size(100, 20);
            this.txtTreatmentLength.TabIndex = 8;
            // 
            // lblTreatmentsLength
            // 
            this.lblTreatmentsLength.AutoSize = true;
            this.lblTreatmentsLength.BorderColor = System.Drawing.Color.Black;
            this.lblTreatmentsLength.BorderWidth = 1;
            this.lblTreatmentsLength.Location = new System.Drawing.Point(378, 8);
            this.lblTreatmentsLength.Name = "lblTreatmentsLength";
            this.lblTreatmentsLength.Size = new System.Drawing.Size(92, 13);
            this.lblTreatmentsLength.TabIndex = 2;
            this.lblTreatmentsLength.Text = "Treatments length";
            // 
            // lblTreatments
            // 
            this.lblTreatments.AutoSize = true;
            this.lblTreatments.BorderColor = System.Drawing.Color.Black;
            this.lblTreatments.BorderWidth = 1;
            this.lblTreatments.Location = new System.Drawing.Point(6, 8);
            this.lblTreatments.Name = "lblTreatments";
            this.lblTreatments.Size = new System.Drawing.Size(60, 13);
            this.lblTreatments.TabIndex = 1;
            this.lblTreatments.Text = "Treatments";
            // 
            // gridTreatments
            // 
            this.gridTreatments.AllowDrop = true;
            this.gridTreatments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.gridTreatments.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.gridTreatments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridTreatments.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.JournalID,
            this.TakstID,
            this.Tann,
            this.Surface,
            this.Text,
            this.Amount});
            this.gridTreatments.Location = new System.Drawing.Point(9, 29);
            this.gridTreatments.Name = "gridTreatments";
            this.gridTreatments.Size = new System.Drawing.Size(582, 100);
            this.gridTreatments.TabIndex = 0;
            this.gridTreatments.DragDrop += new System.Windows.Forms.DragEventHandler(this.gridTreatments_DragDrop);
            this.gridTreatments.DragEnter += new System.Windows.Forms.DragEventHandler(this.gridTreatments_DragEnter);
            this.gridTreatments.MouseDown += new System.Windows.Forms.MouseEventHandler(this.gridTreatments_MouseDown);
            // 
            // JournalID
            // 
            this.JournalID.DataPropertyName = "JournalID";
            this.JournalID.HeaderText = "JournalID";
            this.JournalID.Name = "JournalID";
            this.JournalID.Visible = false;
            // 
            // TakstID
            // 
            this.TakstID.DataPropertyName = "TakstID";
            this.TakstID.HeaderText = "TakstID";
            this.TakstID.Name = "TakstID";
            // 
            // Tann
            // 
            this.Tann.DataPropertyName = "Tann";
            this.Tann.HeaderText = "Tann";
            this.Tann.Name = "Tann";
            // 
            // Surface
            // 
            this.Surface.DataPropertyName = "Surface";
            this.Surface.HeaderText = "Surface";
            this.Surface.Name = "Surface";
            // 
            // Text
            // 
            this.Text.DataPropertyName = "Text";
            this.Text.HeaderText = "Text";
            this.Text.Name = "Text";
            // 
            // Amount
            // 
            this.Amount.DataPropertyName = "Amount";
            dataGridViewCellStyle1.Format = "C2";
            this.Amount.DefaultCellStyle = dataGridViewCellStyle1;
            this.Amount.HeaderText = "Amount";
            this.Amount.Name = "Amount";
            // 
            // ctrlTreatment
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.pnlTreatmentProperties);
            this.Controls.Add(this.pnlTreatmentGrid);
            this.MaximumSize = new System.Drawing.Size(600, 270);
            this.MinimumSize = new System.Drawing.Size(600, 165);
            this.Name = "ctrlTreatment";
            this.Size = new System.Drawing.Size(600, 265);
            this.pnlTreatmentProperties.ResumeLayout(false);
            this.pnlTreatmentProperties.PerformLayout();
            this.gbTreatmentEarnings.ResumeLayout(false);
            this.gbTreatmentEarnings.PerformLayout();
            this.pnlTreatmentGrid.ResumeLayout(false);
            this.pnlTreatmentGrid.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridTreatments)).EndInit();
            this.ResumeLayout(false);

        }

    }
}
