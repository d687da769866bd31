/*
 * Builds a read-only help dialog that explains match scores with localized text and shows two
 * small sample grids painted with the highlight styles. The constructor runs in a fixed order:
 * designer layout, resource text, sample rows, score-table tinting, then paint, format and
 * selection handlers, and last the grid heights. Translate needs the controls that
 * InitializeComponent creates. AdjustGridHeights needs the rows that PopulateExampleGrids adds.
 * BLUE_CELL is used only by the two CellPainting handlers, and SCORE_ROW_BG only by the score
 * table.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using MergeDescriptions = OPUS.UI.General.Properties.Resources;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Modal info dialog explaining the patient-duplicate match score scale,
    /// the highlight colours shown on example grids, and how not-found rows look.
    /// </summary>
    public class frmHowOpusFindsMatches : frmBase
    {
        /// <summary>
        /// Fill colour for the highlighted cells in both sample grids. It is drawn one pixel inside
        /// each cell's bounds, so the grid lines stay visible.
        /// </summary>
        private static readonly Color BLUE_CELL = Color.FromArgb(192, 239, 255);
        private static readonly Color SCORE_ROW_BG = Color.FromArgb(235, 245, 252);

        public frmHowOpusFindsMatches()
        {
            InitializeComponent();
            Translate();
            // Rows must exist before AdjustGridHeights runs, because it reads RowCount and
            // Rows[0].
            PopulateExampleGrids();
            ColorScoreRows();

            // Selection highlight must look like "not selected" since examples are read-only.
            gridBlueExample.CellPainting += gridBlueExample_CellPainting;
            // Clearing on every SelectionChanged also removes the selection the grid makes by
            // default when rows are added.
            gridBlueExample.SelectionChanged += (s, e) => gridBlueExample.ClearSelection();

            gridOrangeExample.CellPainting += gridOrangeExample_CellPainting;
            gridOrangeExample.CellFormatting += gridOrangeExample_CellFormatting;
            gridOrangeExample.SelectionChanged += (s, e) => gridOrangeExample.ClearSelection();

            // Replaces the designer heights so each grid fits its sample rows without empty space.
            AdjustGridHeights();
        }

        /// <summary>
        /// Overwrites the designer's placeholder "text" values. Both grids take their column
        /// headers from the same four resource strings.
        /// </summary>
        private void Translate()
        {
            Text = MergeDescriptions.frmMergePatientsWizard_HowDoesOpusFindMatches;
            lblIntro.Text = MergeDescriptions.frmHowOpusFindsMatches_Intro;
            lblHighDesc.Text = MergeDescriptions.frmHowOpusFindsMatches_ScoreHigh;
            lblHighSSNDesc.Text = MergeDescriptions.frmHowOpusFindsMatches_ScoreHighSSN;
            lblMediumDesc.Text = MergeDescriptions.frmHowOpusFindsMatches_ScoreMedium;
            lblLowDesc.Text = MergeDescriptions.frmHowOpusFindsMatches_ScoreLow;
            lblColoursTitle.Text = MergeDescriptions.frmHowOpusFindsMatches_ColoursTitle;
            lblBlueCells.Text = MergeDescriptions.frmHowOpusFindsMatches_BlueCells;
            lblOrangeRows.Text = MergeDescriptions.frmHowOpusFindsMatches_OrangeRows;
            lblNotFoundTitle.Text = MergeDescriptions.frmHowOpusFindsMatches_NotFoundTitle;
            lblNotFoundText.Text = MergeDescriptions.frmHowOpusFindsMatches_NotFoundText;
            lblWarningText.Text = MergeDescriptions.frmHowOpusFindsMatches_Warning;
            btnClose.Text = MergeDescriptions.frmHowOpusFindsMatches_Close;

            colBlueFirstName.HeaderText = MergeDescriptions.ResText_FirstName;
            colBlueLastName.HeaderText = MergeDescriptions.ResText_LastName;
            colBlueBirthDate.HeaderText = MergeDescriptions.ResText_BirthDate;
            colBluePersonalNo.HeaderText = MergeDescriptions.ResText_PersonalNo;

            colOrangeFirstName.HeaderText = MergeDescriptions.ResText_FirstName;
            colOrangeLastName.HeaderText = MergeDescriptions.ResText_LastName;
            colOrangeBirthDate.HeaderText = MergeDescriptions.ResText_BirthDate;
            colOrangePersonalNo.HeaderText = MergeDescriptions.ResText_PersonalNo;
        }

        private void PopulateExampleGrids()
        {
            // Each row's four values fill the four columns in the order given to Columns.AddRange.
            gridBlueExample.Rows.Add("PETER", "MUSTER", "13.08.1984", "00199");
            gridBlueExample.Rows.Add("DESMOND", "TUTU", "13.08.1942", "00144");

            gridOrangeExample.Rows.Add("TEST2", "TEST2", "01.01.1955", "00123");
        }

        private void ColorScoreRows()
        {
            // The array, named odds, holds the positions of all eight labels in the four table
            // rows. Each position is resolved back to its control, so every label gets the tint.
            TableLayoutPanelCellPosition[] odds = new TableLayoutPanelCellPosition[]
            {
                tableScores.GetPositionFromControl(lblHighScore),
                tableScores.GetPositionFromControl(lblHighDesc),
                tableScores.GetPositionFromControl(lblHighSSNScore),
                tableScores.GetPositionFromControl(lblHighSSNDesc),
                tableScores.GetPositionFromControl(lblMediumScore),
                tableScores.GetPositionFromControl(lblMediumDesc),
                tableScores.GetPositionFromControl(lblLowScore),
                tableScores.GetPositionFromControl(lblLowDesc)
            };

            foreach (TableLayoutPanelCellPosition pos in odds)
            {
                Control ctrl = tableScores.GetControlFromPosition(pos.Column, pos.Row);
                // A position with no control in it is skipped instead of throwing.
                if (ctrl != null)
                    ctrl.BackColor = SCORE_ROW_BG;
            }

            // The table itself gets the same colour, so the margins around the labels match the
            // labels.
            tableScores.BackColor = SCORE_ROW_BG;
        }

        private void AdjustGridHeights()
        {
            // Height is header height plus first-row height times row count, plus 2 pixels,
            // assuming all rows are equally tall. For example, a header of 23 and two rows of 22
            // give 23 + 44 + 2 = 69. An empty grid gets only header + 2.
            gridBlueExample.Height = gridBlueExample.ColumnHeadersHeight +
                                     (gridBlueExample.RowCount > 0 ? (gridBlueExample.Rows[0].Height * gridBlueExample.RowCount) : 0) + 2;

            // Only one row height is added, whatever the orange grid's RowCount is.
            gridOrangeExample.Height = gridOrangeExample.ColumnHeadersHeight +
                                       (gridOrangeExample.RowCount > 0 ? gridOrangeExample.Rows[0].Height : 0) + 2;
        }

        private void gridBlueExample_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            // Negative indices are header cells, which keep default painting.
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            // Every cell of row 0 is highlighted, but in row 1 only column 3. For example, (1, 2)
            // falls through to default painting.
            bool paintedBlue = (e.RowIndex == 0) || (e.RowIndex == 1 && e.ColumnIndex == 3);
            if (!paintedBlue) return;

            // Paints the background without selection colours, fills the inset rectangle, then
            // draws the content so the text sits above the fill. Handled = true stops the default
            // painting from covering this.
            e.PaintBackground(e.ClipBounds, false);
            using (SolidBrush brush = new SolidBrush(BLUE_CELL))
            {
                e.Graphics.FillRectangle(brush, Rectangle.Inflate(e.CellBounds, -1, -1));
            }
            e.PaintContent(e.ClipBounds);
            e.Handled = true;
        }

        private void gridOrangeExample_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            // Only the first two columns receive the BLUE_CELL background — others paint normally.
            if (e.ColumnIndex > 1) return;

            e.PaintBackground(e.ClipBounds, false);
            using (SolidBrush brush = new SolidBrush(BLUE_CELL))
            {
                e.Graphics.FillRectangle(brush, Rectangle.Inflate(e.CellBounds, -1, -1));
            }
            e.PaintContent(e.ClipBounds);
            e.Handled = true;
        }

        private void gridOrangeExample_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            // Every data cell gets the same text colour. Setting SelectionForeColor too keeps the
            // colour unchanged if a cell ever shows as selected.
            if (e.RowIndex < 0) return;
            e.CellStyle.ForeColor = MergeHelpers.ADDRESS_PROTECTION;
            e.CellStyle.SelectionForeColor = MergeHelpers.ADDRESS_PROTECTION;

        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        protected override void Dispose(bool disposing)
        {
            // Components are released only during explicit disposal, not from a finalizer.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Places the scrollable content panel above a bottom-docked panel that holds the Close
        /// button. MinimumSize keeps the form from shrinking below its designed layout.
        /// </summary>
        private void InitializeComponent()
        {
            this.panelContent = new System.Windows.Forms.Panel();
            this.lblIntro = new System.Windows.Forms.Label();
            this.panelScoreTable = new System.Windows.Forms.Panel();
            this.tableScores = new System.Windows.Forms.TableLayoutPanel();
            this.lblHighScore = new System.Windows.Forms.Label();
            this.lblHighDesc = new System.Windows.Forms.Label();
            this.lblHighSSNScore = new System.Windows.Forms.Label();
            this.lblHighSSNDesc = new System.Windows.Forms.Label();
            this.lblMediumScore = new System.Windows.Forms.Label();
            this.lblMediumDesc = new System.Windows.Forms.Label();
            this.lblLowScore = new System.Windows.Forms.Label();
            this.lblLowDesc = new System.Windows.Forms.Label();
            this.panelWarning = new System.Windows.Forms.Panel();
            this.lblWarningIcon = new System.Windows.Forms.Label();
            this.lblWarningText = new System.Windows.Forms.Label();
            this.lblColoursTitle = new System.Windows.Forms.Label();
            this.lblBlueCells = new System.Windows.Forms.Label();
            this.gridBlueExample = new System.Windows.Forms.DataGridView();
            this.colBlueFirstName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colBlueLastName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colBlueBirthDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colBluePersonalNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lblOrangeRows = new System.Windows.Forms.Label();
            this.gridOrangeExample = new System.Windows.Forms.DataGridView();
            this.colOrangeFirstName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOrangeLastName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOrangeBirthDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colOrangePersonalNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.lblNotFoundTitle = new System.Windows.Forms.Label();
            this.lblNotFoundText = new System.Windows.Forms.Label();
            this.btnClose = new System.Windows.Forms.Button();
            this.panelBottom = new System.Windows.Forms.Panel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.panelContent.SuspendLayout();
            this.panelScoreTable.SuspendLayout();
            this.tableScores.SuspendLayout();
            this.panelWarning.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridBlueExample)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridOrangeExample)).BeginInit();
            this.panelBottom.SuspendLayout();
            this.SuspendLayout();
            // 
            // panelContent
            // 
            this.panelContent.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panelContent.AutoScroll = true;
            this.panelContent.Controls.Add(this.lblIntro);
            this.panelContent.Controls.Add(this.panelScoreTable);
            this.panelContent.Controls.Add(this.panelWarning);
            this.panelContent.Controls.Add(this.lblColoursTitle);
            this.panelContent.Controls.Add(this.lblBlueCells);
            this.panelContent.Controls.Add(this.gridBlueExample);
            this.panelContent.Controls.Add(this.lblOrangeRows);
            this.panelContent.Controls.Add(this.gridOrangeExample);
            this.panelContent.Controls.Add(this.lblNotFoundTitle);
            this.panelContent.Controls.Add(this.lblNotFoundText);
            this.panelContent.Location = new System.Drawing.Point(0, 1);
            this.panelContent.Name = "panelContent";
            this.panelContent.Padding = new System.Windows.Forms.Padding(16, 12, 16, 8);
            this.panelContent.Size = new System.Drawing.Size(739, 663);
            this.panelContent.TabIndex = 0;
            // 
            // lblIntro
            // 
            this.lblIntro.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblIntro.Location = new System.Drawing.Point(12, 15);
            this.lblIntro.Name = "lblIntro";
            this.lblIntro.Size = new System.Drawing.Size(715, 45);
            this.lblIntro.TabIndex = 0;
            this.lblIntro.Text = "text";
            this.lblIntro.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panelScoreTable
            // 
            this.panelScoreTable.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panelScoreTable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panelScoreTable.Controls.Add(this.tableScores);
            this.panelScoreTable.Location = new System.Drawing.Point(12, 69);
            this.panelScoreTable.Name = "panelScoreTable";
            this.panelScoreTable.Size = new System.Drawing.Size(715, 172);
            this.panelScoreTable.TabIndex = 1;
            // 
            // tableScores
            // 
            this.tableScores.ColumnCount = 2;
            this.tableScores.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100F));
            this.tableScores.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableScores.Controls.Add(this.lblHighScore, 0, 0);
            this.tableScores.Controls.Add(this.lblHighDesc, 1, 0);
            this.tableScores.Controls.Add(this.lblHighSSNScore, 0, 1);
            this.tableScores.Controls.Add(this.lblHighSSNDesc, 1, 1);
            this.tableScores.Controls.Add(this.lblMediumScore, 0, 2);
            this.tableScores.Controls.Add(this.lblMediumDesc, 1, 2);
            this.tableScores.Controls.Add(this.lblLowScore, 0, 3);
            this.tableScores.Controls.Add(this.lblLowDesc, 1, 3);
            this.tableScores.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableScores.Location = new System.Drawing.Point(0, 0);
            this.tableScores.Name = "tableScores";
            this.tableScores.RowCount = 4;
            this.tableScores.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25F));
            this.tableScores.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25F));
            this.tableScores.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25F));
            this.tableScores.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25F));
            this.tableScores.Size = new System.Drawing.Size(713, 170);
            this.tableScores.TabIndex = 0;
            // 
            // lblHighScore
            // 
            this.lblHighScore.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblHighScore.AutoSize = true;
            this.lblHighScore.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblHighScore.Location = new System.Drawing.Point(8, 14);
            this.lblHighScore.Margin = new System.Windows.Forms.Padding(8, 4, 4, 4);
            this.lblHighScore.Name = "lblHighScore";
            this.lblHighScore.Size = new System.Drawing.Size(33, 13);
            this.lblHighScore.TabIndex = 0;
            this.lblHighScore.Text = "High";
            // 
            // lblHighDesc
            // 
            this.lblHighDesc.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblHighDesc.Location = new System.Drawing.Point(104, 6);
            this.lblHighDesc.Margin = new System.Windows.Forms.Padding(4, 6, 8, 4);
            this.lblHighDesc.Name = "lblHighDesc";
            this.lblHighDesc.Size = new System.Drawing.Size(601, 32);
            this.lblHighDesc.TabIndex = 1;
            this.lblHighDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblHighSSNScore
            // 
            this.lblHighSSNScore.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblHighSSNScore.AutoSize = true;
            this.lblHighSSNScore.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblHighSSNScore.Location = new System.Drawing.Point(8, 56);
            this.lblHighSSNScore.Margin = new System.Windows.Forms.Padding(8, 4, 4, 4);
            this.lblHighSSNScore.Name = "lblHighSSNScore";
            this.lblHighSSNScore.Size = new System.Drawing.Size(62, 13);
            this.lblHighSSNScore.TabIndex = 2;
            this.lblHighSSNScore.Text = "High-SSN";
            // 
            // lblHighSSNDesc
            // 
            this.lblHighSSNDesc.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblHighSSNDesc.Location = new System.Drawing.Point(104, 48);
            this.lblHighSSNDesc.Margin = new System.Windows.Forms.Padding(4, 6, 8, 4);
            this.lblHighSSNDesc.Name = "lblHighSSNDesc";
            this.lblHighSSNDesc.Size = new System.Drawing.Size(601, 32);
            this.lblHighSSNDesc.TabIndex = 3;
            this.lblHighSSNDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblMediumScore
            // 
            this.lblMediumScore.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblMediumScore.AutoSize = true;
            this.lblMediumScore.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblMediumScore.Location = new System.Drawing.Point(8, 98);
            this.lblMediumScore.Margin = new System.Windows.Forms.Padding(8, 4, 4, 4);
            this.lblMediumScore.Name = "lblMediumScore";
            this.lblMediumScore.Size = new System.Drawing.Size(50, 13);
            this.lblMediumScore.TabIndex = 4;
            this.lblMediumScore.Text = "Medium";
            // 
            // lblMediumDesc
            // 
            this.lblMediumDesc.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMediumDesc.Location = new System.Drawing.Point(104, 90);
            this.lblMediumDesc.Margin = new System.Windows.Forms.Padding(4, 6, 8, 4);
            this.lblMediumDesc.Name = "lblMediumDesc";
            this.lblMediumDesc.Size = new System.Drawing.Size(601, 32);
            this.lblMediumDesc.TabIndex = 5;
            this.lblMediumDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblLowScore
            // 
            this.lblLowScore.Anchor = System.Windows.Forms.AnchorStyles.Left;
            this.lblLowScore.AutoSize = true;
            this.lblLowScore.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblLowScore.Location = new System.Drawing.Point(8, 141);
            this.lblLowScore.Margin = new System.Windows.Forms.Padding(8, 4, 4, 4);
            this.lblLowScore.Name = "lblLowScore";
            this.lblLowScore.Size = new System.Drawing.Size(30, 13);
            this.lblLowScore.TabIndex = 6;
            this.lblLowScore.Text = "Low";
            // 
            // lblLowDesc
            // 
            this.lblLowDesc.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblLowDesc.Location = new System.Drawing.Point(104, 132);
            this.lblLowDesc.Margin = new System.Windows.Forms.Padding(4, 6, 8, 4);
            this.lblLowDesc.Name = "lblLowDesc";
            this.lblLowDesc.Size = new System.Drawing.Size(601, 34);
            this.lblLowDesc.TabIndex = 7;
            this.lblLowDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panelWarning
            // 
            this.panelWarning.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panelWarning.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(243)))), ((int)(((byte)(205)))));
            this.panelWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panelWarning.Controls.Add(this.lblWarningIcon);
            this.panelWarning.Controls.Add(this.lblWarningText);
            this.panelWarning.Location = new System.Drawing.Point(12, 591);
            this.panelWarning.Name = "panelWarning";
            this.panelWarning.Padding = new System.Windows.Forms.Padding(8);
            this.panelWarning.Size = new System.Drawing.Size(715, 61);
            this.panelWarning.TabIndex = 9;
            // 
            // lblWarningIcon
            // 
            this.lblWarningIcon.AutoSize = true;
            this.lblWarningIcon.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.lblWarningIcon.Location = new System.Drawing.Point(2, 18);
            this.lblWarningIcon.Name = "lblWarningIcon";
            this.lblWarningIcon.Size = new System.Drawing.Size(26, 20);
            this.lblWarningIcon.TabIndex = 0;
            this.lblWarningIcon.Text = "⚠";
            // 
            // lblWarningText
            // 
            this.lblWarningText.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblWarningText.Location = new System.Drawing.Point(38, 8);
            this.lblWarningText.Name = "lblWarningText";
            this.lblWarningText.Size = new System.Drawing.Size(668, 43);
            this.lblWarningText.TabIndex = 1;
            this.lblWarningText.Text = "text";
            this.lblWarningText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblColoursTitle
            // 
            this.lblColoursTitle.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblColoursTitle.AutoSize = true;
            this.lblColoursTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblColoursTitle.Location = new System.Drawing.Point(12, 263);
            this.lblColoursTitle.Name = "lblColoursTitle";
            this.lblColoursTitle.Size = new System.Drawing.Size(28, 13);
            this.lblColoursTitle.TabIndex = 2;
            this.lblColoursTitle.Text = "text";
            // 
            // lblBlueCells
            // 
            this.lblBlueCells.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblBlueCells.Location = new System.Drawing.Point(13, 283);
            this.lblBlueCells.Name = "lblBlueCells";
            this.lblBlueCells.Size = new System.Drawing.Size(714, 35);
            this.lblBlueCells.TabIndex = 3;
            this.lblBlueCells.Text = "text";
            // 
            // gridBlueExample
            // 
            this.gridBlueExample.AllowUserToAddRows = false;
            this.gridBlueExample.AllowUserToDeleteRows = false;
            this.gridBlueExample.AllowUserToResizeRows = false;
            this.gridBlueExample.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridBlueExample.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.gridBlueExample.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridBlueExample.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colBlueFirstName,
            this.colBlueLastName,
            this.colBlueBirthDate,
            this.colBluePersonalNo});
            this.gridBlueExample.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.gridBlueExample.Enabled = false;
            this.gridBlueExample.Location = new System.Drawing.Point(12, 328);
            this.gridBlueExample.Name = "gridBlueExample";
            this.gridBlueExample.ReadOnly = true;
            this.gridBlueExample.RowHeadersVisible = false;
            this.gridBlueExample.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridBlueExample.Size = new System.Drawing.Size(715, 72);
            this.gridBlueExample.TabIndex = 4;
            this.gridBlueExample.TabStop = false;
            // 
            // colBlueFirstName
            // 
            this.colBlueFirstName.Name = "colBlueFirstName";
            this.colBlueFirstName.ReadOnly = true;
            // 
            // colBlueLastName
            // 
            this.colBlueLastName.Name = "colBlueLastName";
            this.colBlueLastName.ReadOnly = true;
            // 
            // colBlueBirthDate
            // 
            this.colBlueBirthDate.Name = "colBlueBirthDate";
            this.colBlueBirthDate.ReadOnly = true;
            // 
            // colBluePersonalNo
            // 
            this.colBluePersonalNo.Name = "colBluePersonalNo";
            this.colBluePersonalNo.ReadOnly = true;
            // 
            // lblOrangeRows
            // 
            this.lblOrangeRows.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblOrangeRows.Location = new System.Drawing.Point(12, 412);
            this.lblOrangeRows.Name = "lblOrangeRows";
            this.lblOrangeRows.Size = new System.Drawing.Size(715, 34);
            this.lblOrangeRows.TabIndex = 5;
            this.lblOrangeRows.Text = "text";
            // 
            // gridOrangeExample
            // 
            this.gridOrangeExample.AllowUserToAddRows = false;
            this.gridOrangeExample.AllowUserToDeleteRows = false;
            this.gridOrangeExample.AllowUserToResizeRows = false;
            this.gridOrangeExample.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridOrangeExample.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.gridOrangeExample.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridOrangeExample.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colOrangeFirstName,
            this.colOrangeLastName,
            this.colOrangeBirthDate,
            this.colOrangePersonalNo});
            this.gridOrangeExample.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.gridOrangeExample.Enabled = false;
            this.gridOrangeExample.Location = new System.Drawing.Point(13, 452);
            this.gridOrangeExample.Name = "gridOrangeExample";
            this.gridOrangeExample.ReadOnly = true;
            this.gridOrangeExample.RowHeadersVisible = false;
            this.gridOrangeExample.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridOrangeExample.Size = new System.Drawing.Size(713, 48);
            this.gridOrangeExample.TabIndex = 6;
            this.gridOrangeExample.TabStop = false;
            // 
            // colOrangeFirstName
            // 
            this.colOrangeFirstName.Name = "colOrangeFirstName";
            this.colOrangeFirstName.ReadOnly = true;
            // 
            // colOrangeLastName
            // 
            this.colOrangeLastName.Name = "colOrangeLastName";
            this.colOrangeLastName.ReadOnly = true;
            // 
            // colOrangeBirthDate
            // 
            this.colOrangeBirthDate.Name = "colOrangeBirthDate";
            this.colOrangeBirthDate.ReadOnly = true;
            // 
            // colOrangePersonalNo
            // 
            this.colOrangePersonalNo.Name = "colOrangePersonalNo";
            this.colOrangePersonalNo.ReadOnly = true;
            // 
            // lblNotFoundTitle
            // 
            this.lblNotFoundTitle.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblNotFoundTitle.AutoSize = true;
            this.lblNotFoundTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.lblNotFoundTitle.Location = new System.Drawing.Point(13, 514);
            this.lblNotFoundTitle.Name = "lblNotFoundTitle";
            this.lblNotFoundTitle.Size = new System.Drawing.Size(28, 13);
            this.lblNotFoundTitle.TabIndex = 7;
            this.lblNotFoundTitle.Text = "text";
            // 
            // lblNotFoundText
            // 
            this.lblNotFoundText.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblNotFoundText.Location = new System.Drawing.Point(13, 535);
            this.lblNotFoundText.Name = "lblNotFoundText";
            this.lblNotFoundText.Size = new System.Drawing.Size(713, 46);
            this.lblNotFoundText.TabIndex = 8;
            this.lblNotFoundText.Text = "text";
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.Location = new System.Drawing.Point(651, 20);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 23);
            this.btnClose.TabIndex = 0;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // panelBottom
            // 
            this.panelBottom.Controls.Add(this.btnClose);
            this.panelBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panelBottom.Location = new System.Drawing.Point(0, 664);
            this.panelBottom.Name = "panelBottom";
            this.panelBottom.Size = new System.Drawing.Size(739, 55);
            this.panelBottom.TabIndex = 1;
            // 
            // frmHowOpusFindsMatches
            // 
            this.ClientSize = new System.Drawing.Size(739, 719);
            this.Controls.Add(this.panelBottom);
            this.Controls.Add(this.panelContent);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(755, 758);
            this.Name = "frmHowOpusFindsMatches";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.panelContent.ResumeLayout(false);
            this.panelContent.PerformLayout();
            this.panelScoreTable.ResumeLayout(false);
            this.tableScores.ResumeLayout(false);
            this.tableScores.PerformLayout();
            this.panelWarning.ResumeLayout(false);
            this.panelWarning.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridBlueExample)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridOrangeExample)).EndInit();
            this.panelBottom.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        // Designer surface
        private IContainer components;
        private Panel panelContent;
        private Label lblIntro;
        private Panel panelScoreTable;
        /// <summary>
        /// Two columns by four equal-height rows. The score names sit in a fixed 100-pixel column
        /// and the descriptions fill the rest.
        /// </summary>
        private TableLayoutPanel tableScores;
        private Label lblHighScore;
        private Label lblHighDesc;
        private Label lblHighSSNScore;
        private Label lblHighSSNDesc;
        private Label lblMediumScore;
        private Label lblMediumDesc;
        private Label lblLowScore;
        private Label lblLowDesc;
        private Label lblColoursTitle;
        private Label lblBlueCells;
        /// <summary>
        /// Disabled, read-only and out of the tab order; its only content is the rows added in
        /// PopulateExampleGrids.
        /// </summary>
        private DataGridView gridBlueExample;
        private DataGridViewTextBoxColumn colBlueFirstName;
        private DataGridViewTextBoxColumn colBlueLastName;
        private DataGridViewTextBoxColumn colBlueBirthDate;
        private DataGridViewTextBoxColumn colBluePersonalNo;
        private Label lblOrangeRows;
        private DataGridView gridOrangeExample;
        private DataGridViewTextBoxColumn colOrangeFirstName;
        private DataGridViewTextBoxColumn colOrangeLastName;
        private DataGridViewTextBoxColumn colOrangeBirthDate;
        private DataGridViewTextBoxColumn colOrangePersonalNo;
        private Label lblNotFoundTitle;
        private Label lblNotFoundText;
        private Panel panelWarning;
        private Label lblWarningIcon;
        private Label lblWarningText;
        private Panel panelBottom;
        private Button btnClose;
    }
}
