/*
 * Builds a landscape table report of payment figures, with one detail row per data record, a row
 * of column headings in the report header and a footer row of column totals. The constructor works
 * in a fixed order: layout, heading texts, data binding, column visibility and packing, then
 * totals. Each step reads labels that earlier steps created or placed. Columns are packed so that
 * each column's left edge is the previous column's right edge. One shared flag lets at most one
 * column jump past a 10.5-unit boundary. Totals are summed from the first table and written as
 * formatted text into the footer labels.
 */
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Resources;
using System.Collections.Generic;
using System.Data;
using OPUS.UI.General.Properties;

namespace OPUS.UI.General.Reports
{
    /// <summary>
    /// Derives from ActiveReport, so DataSource, DataMember, PageSettings and PrintWidth used below
    /// are properties of the base report.
    /// </summary>
    public class rptPaymentViewPublic : ActiveReport
    {
        /// <summary>
        /// When true, the customer number and name columns stay, the date column is hidden and
        /// sortByDate is ignored.
        /// </summary>
        private bool showName;
        /// <summary>
        /// Read only when showName is false. True shows a narrowed date column in place of number
        /// and name; false shows the customer number alone.
        /// </summary>
        private bool sortByDate;
        /// <summary>
        /// Set by the first SlideColumn call that moves a column. Later calls see it and do
        /// nothing, so each report instance gets at most one gap.
        /// </summary>
        private bool _slideDone;
        /// <summary>
        /// Horizontal boundary, in the same report units as the layout positions, that SlideColumn
        /// tests each column's right edge against.
        /// </summary>
        private const float PrintWidthLimit = 10.5F;
        private Detail detail;
        private ReportHeader reportHeader1;
        private ReportFooter reportFooter1;
        /// <summary>
        /// Text lines at the top of the report header; SetHeaders overwrites their designer texts.
        /// </summary>
        private Label Header_ReportName;
        private Label Header_ReportSelection;
        private Label Header_ReportDatePrinted;
        /// <summary>
        /// Column heading cells in the report header, all at top 1.104. ToogleColumns moves each
        /// one together with its matching txt detail cell and Sum footer cell.
        /// </summary>
        private Label lblCustomerNumber;
        private Label lblName;
        private Label lblCash; 
        private Label lblCard; 
        private Label lblBank; 
        private Label lblPost;
        private Label lblTotalPayed;
        private Label lblPayedGroupF;
        private Label lblPayedGroupD;
        private Label lblPayedGroupOther;
        private Label lblTechnicalGroupF;
        private Label Headers_ReaperOrganisationName;
        public Label lblTechnicalGroupD;
        /// <summary>
        /// Detail cells bound through DataField to the columns named "1" to "20"; one set prints
        /// per data row.
        /// </summary>
        private Label txtCustomerNumber;
        private Label txtName;
        private Label txtCash; 
        private Label txtCard; 
        private Label txtPost; 
        private Label txtBank; 
        private Label txtTotalPayed; 
        private Label txtPayedGroupF;
        private Label txtPayedGroupD;
        private Label txtPayedGroupOther;
        private Label txtTechnicalGroupF;
        private Label txtTechnicalGroupD; 
        private Label lblTechnicalGroupOther;
        private Label lblFinancial;
        private Label lblRefund;
        private Label lblTurnover; 
        private Label lblTec;
        private Label txtFinancial; 
        private Label txtTec; 
        private Label txtRefund; 
        private Label txtTurnover; 
        private Label txtTechnicalGroupOther; 
        /// <summary>
        /// Footer cells. AddTotalRow writes numeric totals as text into those from Cash onward; the
        /// number and name footer cells get no computed total.
        /// </summary>
        private Label lblCustomerNumberSum;
        private Label lblNameSum;
        private Label lblCashSum; 
        private Label lblCardSum; 
        private Label lblPostSum; 
        private Label lblBankSum;
        private Label lblTotalSum;
        private Label lblPayedGroupFSum;
        private Label lblPayedGroupDSum;
        private Label lblPayedGroupOtherSum;
        private Label lblTechnicalGroupFSum;
        private Label lblTechnicalGroupDSum; 
        private Label lblTechnicalGroupOtherSum;
        private Label lblTurnoverSum;
        private Label lblTotalRefund;
        private Label lblTotalTecSum;
        private Label lblTotalFinancialSum; 
        /// <summary>
        /// The date cells take the place of number and name when sorting by date. They start 1.4
        /// wide and are narrowed to 0.8 there.
        /// </summary>
        private Label lblDate;
        private Label txtDate;
        private Label lblDateSum;
        private Label txtTechnicalGroupG;
        private Label txtPayedGroupG;
        private Label lblTechnicalGroupG;
        private Label lblPayedGroupG;
        private Label lblTechnicalGroupGSum;
        private Label lblPayedGroupGSum;
        

        /// <summary>
        /// Order matters: InitializeComponent creates every label the later steps touch, and
        /// ToogleColumns branches on the flags, so they must be stored first. AddTotalRow sums
        /// source directly, not through DataMember, so its totals come from the first table in
        /// source.
        /// </summary>
        public rptPaymentViewPublic(DataSet source, string dataMember, bool showName, bool sortByDate)
        {
            InitializeComponent();
            Translate();

            this.DataSource = source;
            this.DataMember = dataMember;
            this.showName = showName;
            this.sortByDate = sortByDate;

            // Turns the designer's portrait 8.5 by 11 page to landscape. The column packing below
            // does not read the page size; it uses only PrintWidthLimit.
            this.PageSettings.Orientation = PageOrientation.Landscape;

            ToogleColumns();
            AddTotalRow(source);
        }

        /// <summary>
        /// The argument order differs from the vertical order on the page. header2 goes to the
        /// date-printed line at top 0.469, header3 to the selection line at top 0.229 and header4
        /// to the line at 0.719.
        /// </summary>
        public void SetHeaders(string header1, string header2, string header3, string header4)
        {
            Header_ReportName.Text = header1;
            Header_ReportDatePrinted.Text = header2;
            Header_ReportSelection.Text = header3;
            Headers_ReaperOrganisationName.Text = header4;
        }

        /// <summary>
        /// Replaces the designer headings with resource texts. The four paid and four technical
        /// headings join the same resource strings and differ only in a fixed suffix (V, D1, D2/D3,
        /// A B C E). Detail and footer cells are not touched.
        /// </summary>
        private void Translate()
        {
            lblCustomerNumber.Text = Resources.str3382;
            lblName.Text = Resources.str3316;
            lblCash.Text = Resources.str3318;
            lblCard.Text = Resources.str3319;
            lblPost.Text = Resources.str3386;
            lblBank.Text = Resources.str3385;
            lblTotalPayed.Text = Resources.str3393 + " " + Resources.str3391;
            lblPayedGroupF.Text = Resources.str3387 + " " + Resources.str3388 + " V";
            lblPayedGroupD.Text = Resources.str3387 + " " + Resources.str3388 + " D1";
            lblPayedGroupG.Text = Resources.str3387 + " " + Resources.str3388 + " D2/D3";
            lblPayedGroupOther.Text = Resources.str3387 + " " + Resources.str3388 + " A B C E";
            lblTechnicalGroupF.Text = Resources.str3389 + " " + Resources.str3388 + " V";
            lblTechnicalGroupD.Text = Resources.str3389 + " " + Resources.str3388 + " D1";
            lblTechnicalGroupG.Text = Resources.str3389 + " " + Resources.str3388 + " D2/D3";
            lblTechnicalGroupOther.Text = Resources.str3389 + " " + Resources.str3388 + " A B C E";
            lblTurnover.Text = Resources.str3392;
            lblRefund.Text = Resources.str3394 + " " + Resources.str3383;
            lblTec.Text = Resources.str3394 + " " + Resources.str3384;
            lblFinancial.Text = Resources.str3394 + " " + Resources.str3390;
        }

        /// <summary>
        /// Picks one of three leading layouts, then lays out the money columns left to right. Only
        /// Cash gets an explicit position; each later column starts at the previous column's X plus
        /// its Width, so hiding or resizing a leading column shifts the whole row. Heading, detail
        /// and footer rows are chained separately but use equal widths, so they stay aligned.
        /// </summary>
        private void ToogleColumns()
        {
            // Name mode: the customer number (at 0) and name (at 0.7) keep their designer places,
            // so Cash stays at its designer left of 2.5.
            if (showName)
            {
                lblDate.Visible = false;
                txtDate.Visible = false;
                lblDateSum.Visible = false;
            }
            else
            {
                // Date mode: the date cell keeps left 0 but shrinks to 0.8 wide, so Cash starts at
                // 0 + 0.8 = 0.8.
                if (sortByDate)
                {
                    lblName.Visible = false;
                    txtName.Visible = false;
                    lblNameSum.Visible = false;

                    lblCustomerNumber.Visible = false;
                    txtCustomerNumber.Visible = false;
                    lblCustomerNumberSum.Visible = false;

                    // The heights keep the designer values: 0.3 for the heading and 0.2 for the
                    // detail and footer cells.
                    lblDate.Size = new SizeF(0.8f, 0.3f);
                    txtDate.Size = new SizeF(0.8f, 0.2f);
                    lblDateSum.Size = new SizeF(0.8f, 0.2f);

                    lblCash.Location = new PointF(lblDate.Location.X + lblDate.Width, 1.104f);
                    txtCash.Location = new PointF(txtDate.Location.X + txtDate.Width, 0F);
                    lblCashSum.Location = new PointF(lblDateSum.Location.X + lblDateSum.Width, 0f);
                }
                else
                {
                    // Number-only mode: the customer number cell (0 to 0.7) is kept, so Cash is
                    // placed at 0.7 right after it.
                    lblDate.Visible = false;
                    txtDate.Visible = false;
                    lblDateSum.Visible = false;

                    lblName.Visible = false;
                    txtName.Visible = false;
                    lblNameSum.Visible = false;

                    lblCash.Location = new PointF(0.7f, 1.104f);
                    txtCash.Location = new PointF(0.7f, 0F);
                    lblCashSum.Location = new PointF(0.7f, 0F);
                }
            }

            // Each column is checked after it is placed and before the next one chains off it, so
            // if this column slides, every later column slides with it. Worked case in name mode:
            // Cash ends at 3.6, Card 4.7, Post 5.8, Bank 6.9, Total 8.0, paid F 9, paid D 10 and
            // paid G 11. Since 11 ≥ 10.5, paid G moves to start at 11 and all later columns follow
            // one unit further right.
            SlideColumn(lblCash, txtCash, lblCashSum);

            lblCard.Location = new PointF(lblCash.Location.X + lblCash.Width, 1.104f);
            txtCard.Location = new PointF(txtCash.Location.X + txtCash.Width, 0F);
            lblCardSum.Location = new PointF(lblCashSum.Location.X + lblCashSum.Width, 0F);

            SlideColumn(lblCard, txtCard, lblCardSum);

            lblPost.Location = new PointF(lblCard.Location.X + lblCard.Width, 1.104f);
            txtPost.Location = new PointF(txtCard.Location.X + txtCard.Width, 0F);
            lblPostSum.Location = new PointF(lblCardSum.Location.X + lblCardSum.Width, 0F);

            SlideColumn(lblPost, txtPost, lblPostSum);

            lblBank.Location = new PointF(lblPost.Location.X + lblPost.Width, 1.104f);
            txtBank.Location = new PointF(txtPost.Location.X + txtPost.Width, 0F);
            lblBankSum.Location = new PointF(lblPostSum.Location.X + lblPostSum.Width, 0F);

            SlideColumn(lblBank, txtBank, lblBankSum);

            lblTotalPayed.Location = new PointF(lblBank.Location.X + lblBank.Width, 1.104f);
            txtTotalPayed.Location = new PointF(txtBank.Location.X + txtBank.Width, 0F);
            lblTotalSum.Location = new PointF(lblBankSum.Location.X + lblBankSum.Width, 0F);

            SlideColumn(lblTotalPayed, txtTotalPayed, lblTotalSum);

            lblPayedGroupF.Location = new PointF(lblTotalPayed.Location.X + lblTotalPayed.Width, 1.104f);
            txtPayedGroupF.Location = new PointF(txtTotalPayed.Location.X + txtTotalPayed.Width, 0F);
            lblPayedGroupFSum.Location = new PointF(lblTotalSum.Location.X + lblTotalSum.Width, 0F);

            SlideColumn(lblPayedGroupF, txtPayedGroupF, lblPayedGroupFSum);

            lblPayedGroupD.Location = new PointF(lblPayedGroupF.Location.X + lblPayedGroupF.Width, 1.104f);
            txtPayedGroupD.Location = new PointF(txtPayedGroupF.Location.X + txtPayedGroupF.Width, 0F);
            lblPayedGroupDSum.Location = new PointF(lblPayedGroupFSum.Location.X + lblPayedGroupFSum.Width, 0F);

            SlideColumn(lblPayedGroupD, txtPayedGroupD, lblPayedGroupDSum);

            lblPayedGroupG.Location = new PointF(lblPayedGroupD.Location.X + lblPayedGroupD.Width, 1.104f);
            txtPayedGroupG.Location = new PointF(txtPayedGroupD.Location.X + txtPayedGroupD.Width, 0F);
            lblPayedGroupGSum.Location = new PointF(lblPayedGroupDSum.Location.X + lblPayedGroupDSum.Width, 0F);

            SlideColumn(lblPayedGroupG, txtPayedGroupG, lblPayedGroupGSum);

            lblPayedGroupOther.Location = new PointF(lblPayedGroupG.Location.X + lblPayedGroupG.Width, 1.104f);
            txtPayedGroupOther.Location = new PointF(txtPayedGroupG.Location.X + txtPayedGroupG.Width, 0F);
            lblPayedGroupOtherSum.Location = new PointF(lblPayedGroupGSum.Location.X + lblPayedGroupGSum.Width, 0F);

            SlideColumn(lblPayedGroupOther, txtPayedGroupOther, lblPayedGroupOtherSum);

            lblTechnicalGroupF.Location = new PointF(lblPayedGroupOther.Location.X + lblPayedGroupOther.Width, 1.104f);
            txtTechnicalGroupF.Location = new PointF(txtPayedGroupOther.Location.X + txtPayedGroupOther.Width, 0F);
            lblTechnicalGroupFSum.Location = new PointF(lblPayedGroupOtherSum.Location.X + lblPayedGroupOtherSum.Width, 0F);

            SlideColumn(lblTechnicalGroupF, txtTechnicalGroupF, lblTechnicalGroupFSum);

            lblTechnicalGroupD.Location = new PointF(lblTechnicalGroupF.Location.X + lblTechnicalGroupF.Width, 1.104f);
            txtTechnicalGroupD.Location = new PointF(txtTechnicalGroupF.Location.X + txtTechnicalGroupF.Width, 0F);
            lblTechnicalGroupDSum.Location = new PointF(lblTechnicalGroupFSum.Location.X + lblTechnicalGroupFSum.Width, 0F);

            SlideColumn(lblTechnicalGroupD, txtTechnicalGroupD, lblTechnicalGroupDSum);

            lblTechnicalGroupG.Location = new PointF(lblTechnicalGroupD.Location.X + lblTechnicalGroupD.Width, 1.104f);
            txtTechnicalGroupG.Location = new PointF(txtTechnicalGroupD.Location.X + txtTechnicalGroupD.Width, 0F);
            lblTechnicalGroupGSum.Location = new PointF(lblTechnicalGroupDSum.Location.X + lblTechnicalGroupDSum.Width, 0F);

            SlideColumn(lblTechnicalGroupG, txtTechnicalGroupG, lblTechnicalGroupGSum);

            lblTechnicalGroupOther.Location = new PointF(lblTechnicalGroupG.Location.X + lblTechnicalGroupG.Width, 1.104f);
            txtTechnicalGroupOther.Location = new PointF(txtTechnicalGroupG.Location.X + txtTechnicalGroupG.Width, 0F);
            lblTechnicalGroupOtherSum.Location = new PointF(lblTechnicalGroupGSum.Location.X + lblTechnicalGroupGSum.Width, 0F);

            SlideColumn(lblTechnicalGroupOther, txtTechnicalGroupOther, lblTechnicalGroupOtherSum);

            // Turnover, refund, tec and financial are only chained, never passed to SlideColumn.
            // In all three layouts an earlier column has already crossed 10.5 (paid G, paid other
            // or technical F), so the slide has happened by this point.
            lblTurnover.Location = new PointF(lblTechnicalGroupOther.Location.X + lblTechnicalGroupOther.Width, 1.104f);
            txtTurnover.Location = new PointF(txtTechnicalGroupOther.Location.X + txtTechnicalGroupOther.Width, 0F);
            lblTurnoverSum.Location = new PointF(lblTechnicalGroupOtherSum.Location.X + lblTechnicalGroupOtherSum.Width, 0F);

            lblRefund.Location = new PointF(lblTurnover.Location.X + lblTurnover.Width, 1.104f);
            txtRefund.Location = new PointF(txtTurnover.Location.X + txtTurnover.Width, 0F);
            lblTotalRefund.Location = new PointF(lblTurnoverSum.Location.X + lblTurnoverSum.Width, 0F);

            lblTec.Location = new PointF(lblRefund.Location.X + lblRefund.Width, 1.104f);
            txtTec.Location = new PointF(txtRefund.Location.X + txtRefund.Width, 0F);
            lblTotalTecSum.Location = new PointF(lblTotalRefund.Location.X + lblTotalRefund.Width, 0F);

            lblFinancial.Location = new PointF(lblTec.Location.X + lblTec.Width, 1.105f);
            txtFinancial.Location = new PointF(txtTec.Location.X + txtTec.Width, 0F);
            lblTotalFinancialSum.Location = new PointF(lblTotalTecSum.Location.X + lblTotalTecSum.Width, 0F);
        }

        /// <summary>
        /// Moves one heading/detail/footer triple right by its own width when the heading's right
        /// edge is at or past PrintWidthLimit. The new left edge equals the old right edge, so the
        /// column starts beyond the boundary instead of straddling it. Only the heading is tested,
        /// so the detail and footer cells must share its X and Width. PrintWidth grows by the same
        /// amount.
        /// </summary>
        private void SlideColumn(Label labelHeader, Label labelDetails, Label labelSum)
        {
            if (!_slideDone)
            {
                if (labelHeader.Location.X + labelHeader.Width >= PrintWidthLimit)
                {
                    _slideDone = true;

                    // Tops stay at 1.104 for the heading and 0 in the detail and footer sections,
                    // so only X changes.
                    labelHeader.Location = new PointF(labelHeader.Location.X + labelHeader.Width, 1.104f);
                    labelDetails.Location = new PointF(labelDetails.Location.X + labelDetails.Width, 0F);
                    labelSum.Location = new PointF(labelSum.Location.X + labelSum.Width, 0F);

                    this.PrintWidth += labelHeader.Width;
                }
            }
        }

        /// <summary>
        /// Sums the text of columns "4" to "20" over every row of the first table and shows each
        /// running total in the matching footer label. A detached row from NewRow holds the running
        /// totals, and a cell whose text is empty counts as 0. The row is never added to the table,
        /// so the detail band's data is unchanged.
        /// </summary>
        private void AddTotalRow(DataSet ds)
        {
            DataRow dr = ds.Tables[0].NewRow();
            double temp = 0;
            double checkNull = 0;

            // A cell with empty text, including DBNull, is skipped and does not update the label.
            // If a column is empty in every row, or the table is empty, its footer label keeps its
            // designer text.
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                if (!string.IsNullOrEmpty(row["4"].ToString()))
                {
                    // Double.Parse throws FormatException on text that is not a number, and the
                    // exception propagates out of the constructor.
                    temp = Double.Parse(row["4"].ToString());
                    // Emptiness is tested by column name, but the running value is read and
                    // written by position. The column named "4" must therefore sit at ordinal 4,
                    // and likewise up to "20", for both to address the same cell.
                    if (!string.IsNullOrEmpty(dr["4"].ToString()))
                    {
                        checkNull = Double.Parse(dr[4].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    // Example: rows holding 10.5, empty and 2 give 10.5 after the first row, stay
                    // at 10.5 for the empty one and end at 12.5.
                    dr[4] = temp + checkNull;
                    // The label is rewritten after every added value, so its final text is the
                    // total after the last non-empty row. The format groups digits with literal
                    // spaces and always shows two decimals, so 1234567.5 ends in 1 234 567.50.
                    lblCashSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[4].ToString()));
                }
                // The same accumulate-and-format step repeats per column, following the detail
                // DataFields: "11" feeds the paid total with the D2/D3 heading and "15" the
                // technical one.
                if (!string.IsNullOrEmpty(row["5"].ToString()))
                {
                    temp = Double.Parse(row["5"].ToString());
                    if (!string.IsNullOrEmpty(dr["5"].ToString()))
                    {
                        checkNull = Double.Parse(dr[5].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[5] = temp + checkNull;
                    lblCardSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[5].ToString()));
                }
                if (!string.IsNullOrEmpty(row["6"].ToString()))
                {
                    temp = Double.Parse(row["6"].ToString());
                    if (!string.IsNullOrEmpty(dr["6"].ToString()))
                    {
                        checkNull = Double.Parse(dr[6].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[6] = temp + checkNull;
                    lblPostSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[6].ToString()));
                }
                if (!string.IsNullOrEmpty(row["7"].ToString()))
                {
                    temp = Double.Parse(row["7"].ToString());
                    if (!string.IsNullOrEmpty(dr["7"].ToString()))
                    {
                        checkNull = Double.Parse(dr[7].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[7] = temp + checkNull;
                    lblBankSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[7].ToString()));
                }
                if (!string.IsNullOrEmpty(row["8"].ToString()))
                {
                    temp = Double.Parse(row["8"].ToString());
                    if (!string.IsNullOrEmpty(dr["8"].ToString()))
                    {
                        checkNull = Double.Parse(dr[8].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[8] = temp + checkNull;
                    lblTotalSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[8].ToString()));
                }
                if (!string.IsNullOrEmpty(row["9"].ToString()))
                {
                    temp = Double.Parse(row["9"].ToString());
                    if (!string.IsNullOrEmpty(dr["9"].ToString()))
                    {
                        checkNull = Double.Parse(dr[9].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[9] = temp + checkNull;
                    lblPayedGroupFSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[9].ToString()));
                }
                if (!string.IsNullOrEmpty(row["10"].ToString()))
                {
                    temp = Double.Parse(row["10"].ToString());
                    if (!string.IsNullOrEmpty(dr["10"].ToString()))
                    {
                        checkNull = Double.Parse(dr[10].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[10] = temp + checkNull;
                    lblPayedGroupDSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[10].ToString()));
                }
                if (!string.IsNullOrEmpty(row["11"].ToString()))
                {
                    temp = Double.Parse(row["11"].ToString());
                    if (!string.IsNullOrEmpty(dr["11"].ToString()))
                    {
                        checkNull = Double.Parse(dr[11].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[11] = temp + checkNull;
                    lblPayedGroupGSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[11].ToString()));
                }
                if (!string.IsNullOrEmpty(row["12"].ToString()))
                {
                    temp = Double.Parse(row["12"].ToString());
                    if (!string.IsNullOrEmpty(dr["12"].ToString()))
                    {
                        checkNull = Double.Parse(dr[12].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[12] = temp + checkNull;
                    lblPayedGroupOtherSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[12].ToString()));
                }
                if (!string.IsNullOrEmpty(row["13"].ToString()))
                {
                    temp = Double.Parse(row["13"].ToString());
                    if (!string.IsNullOrEmpty(dr["13"].ToString()))
                    {
                        checkNull = Double.Parse(dr[13].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[13] = temp + checkNull;
                    lblTechnicalGroupFSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[13].ToString()));
                }
                if (!string.IsNullOrEmpty(row["14"].ToString()))
                {
                    temp = Double.Parse(row["14"].ToString());
                    if (!string.IsNullOrEmpty(dr["14"].ToString()))
                    {
                        checkNull = Double.Parse(dr[14].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[14] = temp + checkNull;
                    lblTechnicalGroupDSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[14].ToString()));
                }
                if (!string.IsNullOrEmpty(row["15"].ToString()))
                {
                    temp = Double.Parse(row["15"].ToString());
                    if (!string.IsNullOrEmpty(dr["15"].ToString()))
                    {
                        checkNull = Double.Parse(dr[15].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[15] = temp + checkNull;
                    lblTechnicalGroupGSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[15].ToString()));
                }
                if (!string.IsNullOrEmpty(row["16"].ToString()))
                {
                    temp = Double.Parse(row["16"].ToString());
                    if (!string.IsNullOrEmpty(dr["16"].ToString()))
                    {
                        checkNull = Double.Parse(dr[16].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[16] = temp + checkNull;
                    lblTechnicalGroupOtherSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[16].ToString()));
                }
                if (!string.IsNullOrEmpty(row["17"].ToString()))
                {
                    temp = Double.Parse(row["17"].ToString());
                    if (!string.IsNullOrEmpty(dr["17"].ToString()))
                    {
                        checkNull = Double.Parse(dr[17].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[17] = temp + checkNull;
                    lblTurnoverSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[17].ToString()));
                }
                if (!string.IsNullOrEmpty(row["18"].ToString()))
                {
                    temp = Double.Parse(row["18"].ToString());
                    if (!string.IsNullOrEmpty(dr["18"].ToString()))
                    {
                        checkNull = Double.Parse(dr[18].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[18] = temp + checkNull;
                    lblTotalRefund.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[18].ToString()));
                }
                if (!string.IsNullOrEmpty(row["19"].ToString()))
                {
                    temp = Double.Parse(row["19"].ToString());
                    if (!string.IsNullOrEmpty(dr["19"].ToString()))
                    {
                        checkNull = Double.Parse(dr[19].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[19] = temp + checkNull;
                    lblTotalTecSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[19].ToString()));
                }
                // Column "20" is the last one summed. Columns "1" to "3", bound to the date,
                // customer number and name cells, are never totalled.
                if (!string.IsNullOrEmpty(row["20"].ToString()))
                {
                    temp = Double.Parse(row["20"].ToString());
                    if (!string.IsNullOrEmpty(dr["20"].ToString()))
                    {
                        checkNull = Double.Parse(dr[20].ToString());
                    }
                    else
                    {
                        checkNull = 0;
                    }
                    dr[20] = temp + checkNull;
                    lblTotalFinancialSum.Text = string.Format("{0:## ### ### ##0.00}", Double.Parse(dr[20].ToString()));
                }
            }
        }

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        #region Designer generated Code
        /// <summary>
        /// Builds the header, detail and footer sections and sets default positions and widths for
        /// every cell. Detail cells are bound by DataField to the column names "1" to "20".
        /// ToogleColumns overrides the positions from Cash onward, and SlideColumn enlarges the
        /// initial PrintWidth of 20.1. This must run first, because every other method dereferences
        /// the labels it creates.
        /// </summary>
        private void InitializeComponent()
        {
            ResourceManager resources = new ResourceManager(typeof(rptPaymentViewPublic));
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.txtCash = new DataDynamics.ActiveReports.Label();
            this.txtCard = new DataDynamics.ActiveReports.Label();
            this.txtPost = new DataDynamics.ActiveReports.Label();
            this.txtBank = new DataDynamics.ActiveReports.Label();
            this.txtTotalPayed = new DataDynamics.ActiveReports.Label();
            this.txtPayedGroupF = new DataDynamics.ActiveReports.Label();
            this.txtPayedGroupD = new DataDynamics.ActiveReports.Label();
            this.txtPayedGroupOther = new DataDynamics.ActiveReports.Label();
            this.txtTechnicalGroupF = new DataDynamics.ActiveReports.Label();
            this.txtTechnicalGroupD = new DataDynamics.ActiveReports.Label();
            this.txtFinancial = new DataDynamics.ActiveReports.Label();
            this.txtTec = new DataDynamics.ActiveReports.Label();
            this.txtRefund = new DataDynamics.ActiveReports.Label();
            this.txtTurnover = new DataDynamics.ActiveReports.Label();
            this.txtTechnicalGroupOther = new DataDynamics.ActiveReports.Label();
            this.txtName = new DataDynamics.ActiveReports.Label();
            this.txtCustomerNumber = new DataDynamics.ActiveReports.Label();
            this.txtDate = new DataDynamics.ActiveReports.Label();
            this.reportHeader1 = new DataDynamics.ActiveReports.ReportHeader();
            this.Header_ReportName = new DataDynamics.ActiveReports.Label();
            this.Header_ReportSelection = new DataDynamics.ActiveReports.Label();
            this.Header_ReportDatePrinted = new DataDynamics.ActiveReports.Label();
            this.lblCustomerNumber = new DataDynamics.ActiveReports.Label();
            this.lblName = new DataDynamics.ActiveReports.Label();
            this.lblCash = new DataDynamics.ActiveReports.Label();
            this.lblCard = new DataDynamics.ActiveReports.Label();
            this.lblBank = new DataDynamics.ActiveReports.Label();
            this.lblPost = new DataDynamics.ActiveReports.Label();
            this.lblTotalPayed = new DataDynamics.ActiveReports.Label();
            this.lblPayedGroupF = new DataDynamics.ActiveReports.Label();
            this.lblPayedGroupD = new DataDynamics.ActiveReports.Label();
            this.lblPayedGroupOther = new DataDynamics.ActiveReports.Label();
            this.lblTechnicalGroupF = new DataDynamics.ActiveReports.Label();
            this.lblTechnicalGroupD = new DataDynamics.ActiveReports.Label();
            this.Headers_ReaperOrganisationName = new DataDynamics.ActiveReports.Label();
            this.lblTechnicalGroupOther = new DataDynamics.ActiveReports.Label();
            this.lblFinancial = new DataDynamics.ActiveReports.Label();
            this.lblRefund = new DataDynamics.ActiveReports.Label();
            this.lblTurnover = new DataDynamics.ActiveReports.Label();
            this.lblTec = new DataDynamics.ActiveReports.Label();
            this.lblDate = new DataDynamics.ActiveReports.Label();
            this.reportFooter1 = new DataDynamics.ActiveReports.ReportFooter();
            this.lblCashSum = new DataDynamics.ActiveReports.Label();
            this.lblCardSum = new DataDynamics.ActiveReports.Label();
            this.lblPostSum = new DataDynamics.ActiveReports.Label();
            this.lblBankSum = new DataDynamics.ActiveReports.Label();
            this.lblTotalSum = new DataDynamics.ActiveReports.Label();
            this.lblPayedGroupFSum = new DataDynamics.ActiveReports.Label();
            this.lblPayedGroupDSum = new DataDynamics.ActiveReports.Label();
            this.lblPayedGroupOtherSum = new DataDynamics.ActiveReports.Label();
            this.lblTechnicalGroupFSum = new DataDynamics.ActiveReports.Label();
            this.lblTechnicalGroupDSum = new DataDynamics.ActiveReports.Label();
            this.lblTechnicalGroupOtherSum = new DataDynamics.ActiveReports.Label();
            this.lblTurnoverSum = new DataDynamics.ActiveReports.Label();
            this.lblTotalRefund = new DataDynamics.ActiveReports.Label();
            this.lblTotalTecSum = new DataDynamics.ActiveReports.Label();
            this.lblTotalFinancialSum = new DataDynamics.ActiveReports.Label();
            this.lblDateSum = new DataDynamics.ActiveReports.Label();
            this.lblCustomerNumberSum = new DataDynamics.ActiveReports.Label();
            this.lblNameSum = new DataDynamics.ActiveReports.Label();
            this.lblTechnicalGroupG = new DataDynamics.ActiveReports.Label();
            this.txtTechnicalGroupG = new DataDynamics.ActiveReports.Label();
            this.lblTechnicalGroupGSum = new DataDynamics.ActiveReports.Label();
            this.lblPayedGroupG = new DataDynamics.ActiveReports.Label();
            this.txtPayedGroupG = new DataDynamics.ActiveReports.Label();
            this.lblPayedGroupGSum = new DataDynamics.ActiveReports.Label();
            ((System.ComponentModel.ISupportInitialize)(this.txtCash)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCard)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBank)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTotalPayed)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPayedGroupF)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPayedGroupD)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPayedGroupOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnicalGroupF)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnicalGroupD)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFinancial)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTec)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRefund)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTurnover)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnicalGroupOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportSelection)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportDatePrinted)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCash)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCard)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBank)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalPayed)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupF)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupD)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupF)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupD)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Headers_ReaperOrganisationName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFinancial)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRefund)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTurnover)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTec)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCashSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCardSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPostSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBankSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupFSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupDSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupOtherSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupFSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupDSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupOtherSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTurnoverSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalRefund)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalTecSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalFinancialSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDateSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerNumberSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNameSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupG)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnicalGroupG)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupGSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupG)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPayedGroupG)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupGSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtCash,
            this.txtCard,
            this.txtPost,
            this.txtBank,
            this.txtTotalPayed,
            this.txtPayedGroupF,
            this.txtPayedGroupD,
            this.txtPayedGroupOther,
            this.txtTechnicalGroupF,
            this.txtTechnicalGroupD,
            this.txtFinancial,
            this.txtTec,
            this.txtRefund,
            this.txtTurnover,
            this.txtTechnicalGroupOther,
            this.txtName,
            this.txtCustomerNumber,
            this.txtDate,
            this.txtTechnicalGroupG,
            this.txtPayedGroupG});
            this.detail.Height = 0.2100002F;
            this.detail.Name = "detail";
            // 
            // txtCash
            // 
            this.txtCash.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCash.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCash.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCash.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCash.DataField = "4";
            this.txtCash.Height = 0.2F;
            this.txtCash.HyperLink = null;
            this.txtCash.Left = 2.5F;
            this.txtCash.Name = "txtCash";
            this.txtCash.Style = "text-align: right";
            this.txtCash.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtCash.Top = 0F;
            this.txtCash.Width = 1.1F;
            // 
            // txtCard
            // 
            this.txtCard.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCard.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCard.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCard.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCard.DataField = "5";
            this.txtCard.Height = 0.2F;
            this.txtCard.HyperLink = null;
            this.txtCard.Left = 3.600001F;
            this.txtCard.Name = "txtCard";
            this.txtCard.Style = "text-align: right";
            this.txtCard.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtCard.Top = 0F;
            this.txtCard.Width = 1.1F;
            // 
            // txtPost
            // 
            this.txtPost.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPost.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPost.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPost.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPost.DataField = "6";
            this.txtPost.Height = 0.2F;
            this.txtPost.HyperLink = null;
            this.txtPost.Left = 4.7F;
            this.txtPost.Name = "txtPost";
            this.txtPost.Style = "text-align: right";
            this.txtPost.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtPost.Top = 1.192093E-07F;
            this.txtPost.Width = 1.1F;
            // 
            // txtBank
            // 
            this.txtBank.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBank.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBank.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBank.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBank.DataField = "7";
            this.txtBank.Height = 0.2F;
            this.txtBank.HyperLink = null;
            this.txtBank.Left = 5.8F;
            this.txtBank.Name = "txtBank";
            this.txtBank.Style = "text-align: right";
            this.txtBank.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtBank.Top = 0F;
            this.txtBank.Width = 1.1F;
            // 
            // txtTotalPayed
            // 
            this.txtTotalPayed.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTotalPayed.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTotalPayed.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTotalPayed.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTotalPayed.DataField = "8";
            this.txtTotalPayed.Height = 0.2F;
            this.txtTotalPayed.HyperLink = null;
            this.txtTotalPayed.Left = 6.9F;
            this.txtTotalPayed.Name = "txtTotalPayed";
            this.txtTotalPayed.Style = "text-align: right";
            this.txtTotalPayed.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtTotalPayed.Top = 0F;
            this.txtTotalPayed.Width = 1.1F;
            // 
            // txtPayedGroupF
            // 
            this.txtPayedGroupF.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupF.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupF.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupF.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupF.DataField = "9";
            this.txtPayedGroupF.Height = 0.2F;
            this.txtPayedGroupF.HyperLink = null;
            this.txtPayedGroupF.Left = 8F;
            this.txtPayedGroupF.Name = "txtPayedGroupF";
            this.txtPayedGroupF.Style = "text-align: right";
            this.txtPayedGroupF.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtPayedGroupF.Top = 0F;
            this.txtPayedGroupF.Width = 1F;
            // 
            // txtPayedGroupD
            // 
            this.txtPayedGroupD.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupD.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupD.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupD.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupD.DataField = "10";
            this.txtPayedGroupD.Height = 0.2F;
            this.txtPayedGroupD.HyperLink = null;
            this.txtPayedGroupD.Left = 9F;
            this.txtPayedGroupD.Name = "txtPayedGroupD";
            this.txtPayedGroupD.Style = "text-align: right";
            this.txtPayedGroupD.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtPayedGroupD.Top = 0F;
            this.txtPayedGroupD.Width = 1F;
            // 
            // txtPayedGroupOther
            // 
            this.txtPayedGroupOther.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupOther.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupOther.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupOther.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupOther.DataField = "12";
            this.txtPayedGroupOther.Height = 0.2F;
            this.txtPayedGroupOther.HyperLink = null;
            this.txtPayedGroupOther.Left = 11F;
            this.txtPayedGroupOther.Name = "txtPayedGroupOther";
            this.txtPayedGroupOther.Style = "text-align: right";
            this.txtPayedGroupOther.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtPayedGroupOther.Top = 0F;
            this.txtPayedGroupOther.Width = 1F;
            // 
            // txtTechnicalGroupF
            // 
            this.txtTechnicalGroupF.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupF.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupF.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupF.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupF.DataField = "13";
            this.txtTechnicalGroupF.Height = 0.2F;
            this.txtTechnicalGroupF.HyperLink = null;
            this.txtTechnicalGroupF.Left = 12F;
            this.txtTechnicalGroupF.Name = "txtTechnicalGroupF";
            this.txtTechnicalGroupF.Style = "text-align: right";
            this.txtTechnicalGroupF.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtTechnicalGroupF.Top = 0F;
            this.txtTechnicalGroupF.Width = 1F;
            // 
            // txtTechnicalGroupD
            // 
            this.txtTechnicalGroupD.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupD.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupD.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupD.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupD.DataField = "14";
            this.txtTechnicalGroupD.Height = 0.2F;
            this.txtTechnicalGroupD.HyperLink = null;
            this.txtTechnicalGroupD.Left = 13F;
            this.txtTechnicalGroupD.Name = "txtTechnicalGroupD";
            this.txtTechnicalGroupD.Style = "text-align: right";
            this.txtTechnicalGroupD.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtTechnicalGroupD.Top = 0F;
            this.txtTechnicalGroupD.Width = 1F;
            // 
            // txtFinancial
            // 
            this.txtFinancial.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancial.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancial.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancial.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancial.DataField = "20";
            this.txtFinancial.Height = 0.2F;
            this.txtFinancial.HyperLink = null;
            this.txtFinancial.Left = 19F;
            this.txtFinancial.Name = "txtFinancial";
            this.txtFinancial.Style = "text-align: right";
            this.txtFinancial.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtFinancial.Top = 0F;
            this.txtFinancial.Width = 1F;
            // 
            // txtTec
            // 
            this.txtTec.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTec.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTec.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTec.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTec.DataField = "19";
            this.txtTec.Height = 0.2F;
            this.txtTec.HyperLink = null;
            this.txtTec.Left = 18F;
            this.txtTec.Name = "txtTec";
            this.txtTec.Style = "text-align: right";
            this.txtTec.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtTec.Top = 0F;
            this.txtTec.Width = 1F;
            // 
            // txtRefund
            // 
            this.txtRefund.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRefund.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRefund.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRefund.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRefund.DataField = "18";
            this.txtRefund.Height = 0.2F;
            this.txtRefund.HyperLink = null;
            this.txtRefund.Left = 17F;
            this.txtRefund.Name = "txtRefund";
            this.txtRefund.Style = "text-align: right";
            this.txtRefund.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtRefund.Top = 0F;
            this.txtRefund.Width = 1F;
            // 
            // txtTurnover
            // 
            this.txtTurnover.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTurnover.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTurnover.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTurnover.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTurnover.DataField = "17";
            this.txtTurnover.Height = 0.2F;
            this.txtTurnover.HyperLink = null;
            this.txtTurnover.Left = 16F;
            this.txtTurnover.Name = "txtTurnover";
            this.txtTurnover.Style = "text-align: right";
            this.txtTurnover.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtTurnover.Top = 0F;
            this.txtTurnover.Width = 1F;
            // 
            // txtTechnicalGroupOther
            // 
            this.txtTechnicalGroupOther.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupOther.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupOther.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupOther.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupOther.DataField = "16";
            this.txtTechnicalGroupOther.Height = 0.2F;
            this.txtTechnicalGroupOther.HyperLink = null;
            this.txtTechnicalGroupOther.Left = 15F;
            this.txtTechnicalGroupOther.Name = "txtTechnicalGroupOther";
            this.txtTechnicalGroupOther.Style = "text-align: right";
            this.txtTechnicalGroupOther.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtTechnicalGroupOther.Top = 0F;
            this.txtTechnicalGroupOther.Width = 1F;
            // 
            // txtName
            // 
            this.txtName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtName.DataField = "3";
            this.txtName.Height = 0.2F;
            this.txtName.HyperLink = null;
            this.txtName.Left = 0.7000003F;
            this.txtName.Name = "txtName";
            this.txtName.Style = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtName.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtName.Top = 0F;
            this.txtName.Width = 1.8F;
            // 
            // txtCustomerNumber
            // 
            this.txtCustomerNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNumber.DataField = "2";
            this.txtCustomerNumber.Height = 0.2F;
            this.txtCustomerNumber.HyperLink = null;
            this.txtCustomerNumber.Left = 0F;
            this.txtCustomerNumber.Name = "txtCustomerNumber";
            this.txtCustomerNumber.Style = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtCustomerNumber.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtCustomerNumber.Top = 0F;
            this.txtCustomerNumber.Width = 0.7F;
            // 
            // txtDate
            // 
            this.txtDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDate.DataField = "1";
            this.txtDate.Height = 0.2F;
            this.txtDate.HyperLink = null;
            this.txtDate.Left = 0F;
            this.txtDate.Name = "txtDate";
            this.txtDate.Style = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtDate.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.txtDate.Top = 0F;
            this.txtDate.Width = 1.4F;
            // 
            // reportHeader1
            // 
            this.reportHeader1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.Header_ReportName,
            this.Header_ReportSelection,
            this.Header_ReportDatePrinted,
            this.lblCustomerNumber,
            this.lblName,
            this.lblCash,
            this.lblCard,
            this.lblBank,
            this.lblPost,
            this.lblTotalPayed,
            this.lblPayedGroupF,
            this.lblPayedGroupD,
            this.lblPayedGroupOther,
            this.lblTechnicalGroupF,
            this.lblTechnicalGroupD,
            this.Headers_ReaperOrganisationName,
            this.lblTechnicalGroupOther,
            this.lblFinancial,
            this.lblRefund,
            this.lblTurnover,
            this.lblTec,
            this.lblDate,
            this.lblTechnicalGroupG,
            this.lblPayedGroupG});
            this.reportHeader1.Height = 1.419F;
            this.reportHeader1.Name = "reportHeader1";
            // 
            // Header_ReportName
            // 
            this.Header_ReportName.Height = 0.229F;
            this.Header_ReportName.HyperLink = null;
            this.Header_ReportName.Left = 0F;
            this.Header_ReportName.Name = "Header_ReportName";
            this.Header_ReportName.Style = Resources.ResText_GeneralParentNode_ToolTip;
            this.Header_ReportName.Text = "Name";
            this.Header_ReportName.Top = 0F;
            this.Header_ReportName.Width = 3.937F;
            // 
            // Header_ReportSelection
            // 
            this.Header_ReportSelection.Height = 0.24F;
            this.Header_ReportSelection.HyperLink = null;
            this.Header_ReportSelection.Left = 0F;
            this.Header_ReportSelection.Name = "Header_ReportSelection";
            this.Header_ReportSelection.Style = Resources.ResText_GeneralParentNode_ToolTip;
            this.Header_ReportSelection.Text = "Selection";
            this.Header_ReportSelection.Top = 0.229F;
            this.Header_ReportSelection.Width = 3.937F;
            // 
            // Header_ReportDatePrinted
            // 
            this.Header_ReportDatePrinted.Height = 0.25F;
            this.Header_ReportDatePrinted.HyperLink = null;
            this.Header_ReportDatePrinted.Left = 0F;
            this.Header_ReportDatePrinted.Name = "Header_ReportDatePrinted";
            this.Header_ReportDatePrinted.Style = Resources.ResText_GeneralParentNode_ToolTip;
            this.Header_ReportDatePrinted.Text = "Date printed";
            this.Header_ReportDatePrinted.Top = 0.469F;
            this.Header_ReportDatePrinted.Width = 3.937F;
            // 
            // lblCustomerNumber
            // 
            this.lblCustomerNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumber.Height = 0.3F;
            this.lblCustomerNumber.HyperLink = null;
            this.lblCustomerNumber.Left = 0F;
            this.lblCustomerNumber.Name = "lblCustomerNumber";
            this.lblCustomerNumber.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblCustomerNumber.Text = "Nr.";
            this.lblCustomerNumber.Top = 1.104F;
            this.lblCustomerNumber.Width = 0.7F;
            // 
            // lblName
            // 
            this.lblName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblName.Height = 0.3F;
            this.lblName.HyperLink = null;
            this.lblName.Left = 0.7F;
            this.lblName.Name = "lblName";
            this.lblName.Style = "background-color: LightGrey";
            this.lblName.Text = "Name";
            this.lblName.Top = 1.104F;
            this.lblName.Width = 1.8F;
            // 
            // lblCash
            // 
            this.lblCash.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCash.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCash.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCash.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCash.Height = 0.3F;
            this.lblCash.HyperLink = null;
            this.lblCash.Left = 2.5F;
            this.lblCash.Name = "lblCash";
            this.lblCash.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblCash.Text = "Cash";
            this.lblCash.Top = 1.104F;
            this.lblCash.Width = 1.1F;
            // 
            // lblCard
            // 
            this.lblCard.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCard.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCard.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCard.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCard.Height = 0.3F;
            this.lblCard.HyperLink = null;
            this.lblCard.Left = 3.600001F;
            this.lblCard.Name = "lblCard";
            this.lblCard.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblCard.Text = "Card";
            this.lblCard.Top = 1.104F;
            this.lblCard.Width = 1.1F;
            // 
            // lblBank
            // 
            this.lblBank.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBank.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBank.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBank.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBank.Height = 0.3F;
            this.lblBank.HyperLink = null;
            this.lblBank.Left = 5.8F;
            this.lblBank.Name = "lblBank";
            this.lblBank.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblBank.Text = "Bank";
            this.lblBank.Top = 1.104F;
            this.lblBank.Width = 1.1F;
            // 
            // lblPost
            // 
            this.lblPost.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPost.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPost.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPost.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPost.Height = 0.3F;
            this.lblPost.HyperLink = null;
            this.lblPost.Left = 4.7F;
            this.lblPost.Name = "lblPost";
            this.lblPost.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblPost.Text = "Post";
            this.lblPost.Top = 1.104F;
            this.lblPost.Width = 1.1F;
            // 
            // lblTotalPayed
            // 
            this.lblTotalPayed.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalPayed.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalPayed.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalPayed.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalPayed.Height = 0.3F;
            this.lblTotalPayed.HyperLink = null;
            this.lblTotalPayed.Left = 6.9F;
            this.lblTotalPayed.Name = "lblTotalPayed";
            this.lblTotalPayed.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblTotalPayed.Text = "Total ";
            this.lblTotalPayed.Top = 1.104F;
            this.lblTotalPayed.Width = 1.1F;
            // 
            // lblPayedGroupF
            // 
            this.lblPayedGroupF.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupF.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupF.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupF.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupF.Height = 0.3F;
            this.lblPayedGroupF.HyperLink = null;
            this.lblPayedGroupF.Left = 8F;
            this.lblPayedGroupF.Name = "lblPayedGroupF";
            this.lblPayedGroupF.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblPayedGroupF.Text = "PayedGroupF";
            this.lblPayedGroupF.Top = 1.104F;
            this.lblPayedGroupF.Width = 1F;
            // 
            // lblPayedGroupD
            // 
            this.lblPayedGroupD.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupD.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupD.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupD.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupD.Height = 0.3F;
            this.lblPayedGroupD.HyperLink = null;
            this.lblPayedGroupD.Left = 9F;
            this.lblPayedGroupD.Name = "lblPayedGroupD";
            this.lblPayedGroupD.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblPayedGroupD.Text = "PayedGroupD";
            this.lblPayedGroupD.Top = 1.104F;
            this.lblPayedGroupD.Width = 1F;
            // 
            // lblPayedGroupOther
            // 
            this.lblPayedGroupOther.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupOther.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupOther.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupOther.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupOther.Height = 0.3F;
            this.lblPayedGroupOther.HyperLink = null;
            this.lblPayedGroupOther.Left = 11F;
            this.lblPayedGroupOther.Name = "lblPayedGroupOther";
            this.lblPayedGroupOther.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblPayedGroupOther.Text = "PayedGroupOther";
            this.lblPayedGroupOther.Top = 1.104F;
            this.lblPayedGroupOther.Width = 1F;
            // 
            // lblTechnicalGroupF
            // 
            this.lblTechnicalGroupF.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupF.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupF.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupF.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupF.Height = 0.3F;
            this.lblTechnicalGroupF.HyperLink = null;
            this.lblTechnicalGroupF.Left = 12F;
            this.lblTechnicalGroupF.Name = "lblTechnicalGroupF";
            this.lblTechnicalGroupF.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblTechnicalGroupF.Text = "TechnicalGroupF";
            this.lblTechnicalGroupF.Top = 1.104F;
            this.lblTechnicalGroupF.Width = 1F;
            // 
            // lblTechnicalGroupD
            // 
            this.lblTechnicalGroupD.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupD.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupD.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupD.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupD.Height = 0.3F;
            this.lblTechnicalGroupD.HyperLink = null;
            this.lblTechnicalGroupD.Left = 13F;
            this.lblTechnicalGroupD.Name = "lblTechnicalGroupD";
            this.lblTechnicalGroupD.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblTechnicalGroupD.Text = "TechnicalGroupD";
            this.lblTechnicalGroupD.Top = 1.104F;
            this.lblTechnicalGroupD.Width = 1F;
            // 
            // Headers_ReaperOrganisationName
            // 
            this.Headers_ReaperOrganisationName.Height = 0.25F;
            this.Headers_ReaperOrganisationName.HyperLink = null;
            this.Headers_ReaperOrganisationName.Left = 0F;
            this.Headers_ReaperOrganisationName.Name = "Headers_ReaperOrganisationName";
            this.Headers_ReaperOrganisationName.Style = "";
            this.Headers_ReaperOrganisationName.Text = "Organisation name";
            this.Headers_ReaperOrganisationName.Top = 0.719F;
            this.Headers_ReaperOrganisationName.Width = 6.9F;
            // 
            // lblTechnicalGroupOther
            // 
            this.lblTechnicalGroupOther.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupOther.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupOther.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupOther.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupOther.Height = 0.3F;
            this.lblTechnicalGroupOther.HyperLink = null;
            this.lblTechnicalGroupOther.Left = 15F;
            this.lblTechnicalGroupOther.Name = "lblTechnicalGroupOther";
            this.lblTechnicalGroupOther.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblTechnicalGroupOther.Text = "TechnicalGroupOther";
            this.lblTechnicalGroupOther.Top = 1.104F;
            this.lblTechnicalGroupOther.Width = 1F;
            // 
            // lblFinancial
            // 
            this.lblFinancial.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFinancial.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFinancial.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFinancial.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFinancial.Height = 0.3F;
            this.lblFinancial.HyperLink = null;
            this.lblFinancial.Left = 19F;
            this.lblFinancial.Name = "lblFinancial";
            this.lblFinancial.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblFinancial.Text = "Tot Financial";
            this.lblFinancial.Top = 1.104F;
            this.lblFinancial.Width = 1F;
            // 
            // lblRefund
            // 
            this.lblRefund.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRefund.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRefund.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRefund.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRefund.Height = 0.3F;
            this.lblRefund.HyperLink = null;
            this.lblRefund.Left = 17F;
            this.lblRefund.Name = "lblRefund";
            this.lblRefund.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblRefund.Text = "Tot refund";
            this.lblRefund.Top = 1.104F;
            this.lblRefund.Width = 1F;
            // 
            // lblTurnover
            // 
            this.lblTurnover.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTurnover.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTurnover.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTurnover.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTurnover.Height = 0.3F;
            this.lblTurnover.HyperLink = null;
            this.lblTurnover.Left = 16F;
            this.lblTurnover.Name = "lblTurnover";
            this.lblTurnover.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblTurnover.Text = "Turnover";
            this.lblTurnover.Top = 1.104F;
            this.lblTurnover.Width = 1F;
            // 
            // lblTec
            // 
            this.lblTec.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTec.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTec.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTec.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTec.Height = 0.3F;
            this.lblTec.HyperLink = null;
            this.lblTec.Left = 18F;
            this.lblTec.Name = "lblTec";
            this.lblTec.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblTec.Text = "Tot tec";
            this.lblTec.Top = 1.104F;
            this.lblTec.Width = 1F;
            // 
            // lblDate
            // 
            this.lblDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDate.Height = 0.3F;
            this.lblDate.HyperLink = null;
            this.lblDate.Left = 0F;
            this.lblDate.Name = "lblDate";
            this.lblDate.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblDate.Text = "Date";
            this.lblDate.Top = 1.104F;
            this.lblDate.Width = 1.4F;
            // 
            // reportFooter1
            // 
            this.reportFooter1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblCashSum,
            this.lblCardSum,
            this.lblPostSum,
            this.lblBankSum,
            this.lblTotalSum,
            this.lblPayedGroupFSum,
            this.lblPayedGroupDSum,
            this.lblPayedGroupOtherSum,
            this.lblTechnicalGroupFSum,
            this.lblTechnicalGroupDSum,
            this.lblTechnicalGroupOtherSum,
            this.lblTurnoverSum,
            this.lblTotalRefund,
            this.lblTotalTecSum,
            this.lblTotalFinancialSum,
            this.lblDateSum,
            this.lblCustomerNumberSum,
            this.lblNameSum,
            this.lblTechnicalGroupGSum,
            this.lblPayedGroupGSum});
            this.reportFooter1.Height = 0.25F;
            this.reportFooter1.Name = "reportFooter1";
            // 
            // lblCashSum
            // 
            this.lblCashSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCashSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCashSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCashSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCashSum.Height = 0.2F;
            this.lblCashSum.HyperLink = null;
            this.lblCashSum.Left = 2.5F;
            this.lblCashSum.Name = "lblCashSum";
            this.lblCashSum.Style = "background-color: Yellow; text-align: right";
            this.lblCashSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblCashSum.Top = 0F;
            this.lblCashSum.Width = 1.1F;
            // 
            // lblCardSum
            // 
            this.lblCardSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCardSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCardSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCardSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCardSum.Height = 0.2F;
            this.lblCardSum.HyperLink = null;
            this.lblCardSum.Left = 3.600001F;
            this.lblCardSum.Name = "lblCardSum";
            this.lblCardSum.Style = "background-color: Yellow; text-align: right";
            this.lblCardSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblCardSum.Top = 0F;
            this.lblCardSum.Width = 1.1F;
            // 
            // lblPostSum
            // 
            this.lblPostSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPostSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPostSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPostSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPostSum.Height = 0.2F;
            this.lblPostSum.HyperLink = null;
            this.lblPostSum.Left = 4.7F;
            this.lblPostSum.Name = "lblPostSum";
            this.lblPostSum.Style = "background-color: Yellow; text-align: right";
            this.lblPostSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblPostSum.Top = 1.192093E-07F;
            this.lblPostSum.Width = 1.1F;
            // 
            // lblBankSum
            // 
            this.lblBankSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBankSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBankSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBankSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBankSum.Height = 0.2F;
            this.lblBankSum.HyperLink = null;
            this.lblBankSum.Left = 5.798001F;
            this.lblBankSum.Name = "lblBankSum";
            this.lblBankSum.Style = "background-color: Yellow; text-align: right";
            this.lblBankSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblBankSum.Top = 2.384186E-07F;
            this.lblBankSum.Width = 1.1F;
            // 
            // lblTotalSum
            // 
            this.lblTotalSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalSum.Height = 0.2F;
            this.lblTotalSum.HyperLink = null;
            this.lblTotalSum.Left = 6.9F;
            this.lblTotalSum.Name = "lblTotalSum";
            this.lblTotalSum.Style = "background-color: Yellow; text-align: right";
            this.lblTotalSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblTotalSum.Top = 0F;
            this.lblTotalSum.Width = 1.1F;
            // 
            // lblPayedGroupFSum
            // 
            this.lblPayedGroupFSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupFSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupFSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupFSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupFSum.Height = 0.2F;
            this.lblPayedGroupFSum.HyperLink = null;
            this.lblPayedGroupFSum.Left = 8F;
            this.lblPayedGroupFSum.Name = "lblPayedGroupFSum";
            this.lblPayedGroupFSum.Style = "background-color: Yellow; text-align: right";
            this.lblPayedGroupFSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblPayedGroupFSum.Top = 0F;
            this.lblPayedGroupFSum.Width = 1F;
            // 
            // lblPayedGroupDSum
            // 
            this.lblPayedGroupDSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupDSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupDSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupDSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupDSum.Height = 0.2F;
            this.lblPayedGroupDSum.HyperLink = null;
            this.lblPayedGroupDSum.Left = 9F;
            this.lblPayedGroupDSum.Name = "lblPayedGroupDSum";
            this.lblPayedGroupDSum.Style = "background-color: Yellow; text-align: right";
            this.lblPayedGroupDSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblPayedGroupDSum.Top = 0F;
            this.lblPayedGroupDSum.Width = 1F;
            // 
            // lblPayedGroupOtherSum
            // 
            this.lblPayedGroupOtherSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupOtherSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupOtherSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupOtherSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupOtherSum.Height = 0.2F;
            this.lblPayedGroupOtherSum.HyperLink = null;
            this.lblPayedGroupOtherSum.Left = 11F;
            this.lblPayedGroupOtherSum.Name = "lblPayedGroupOtherSum";
            this.lblPayedGroupOtherSum.Style = "background-color: Yellow; text-align: right";
            this.lblPayedGroupOtherSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblPayedGroupOtherSum.Top = 0F;
            this.lblPayedGroupOtherSum.Width = 1F;
            // 
            // lblTechnicalGroupFSum
            // 
            this.lblTechnicalGroupFSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupFSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupFSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupFSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupFSum.Height = 0.2F;
            this.lblTechnicalGroupFSum.HyperLink = null;
            this.lblTechnicalGroupFSum.Left = 12F;
            this.lblTechnicalGroupFSum.Name = "lblTechnicalGroupFSum";
            this.lblTechnicalGroupFSum.Style = "background-color: Yellow; text-align: right";
            this.lblTechnicalGroupFSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblTechnicalGroupFSum.Top = 0F;
            this.lblTechnicalGroupFSum.Width = 1F;
            // 
            // lblTechnicalGroupDSum
            // 
            this.lblTechnicalGroupDSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupDSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupDSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupDSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupDSum.Height = 0.2F;
            this.lblTechnicalGroupDSum.HyperLink = null;
            this.lblTechnicalGroupDSum.Left = 13F;
            this.lblTechnicalGroupDSum.Name = "lblTechnicalGroupDSum";
            this.lblTechnicalGroupDSum.Style = "background-color: Yellow; text-align: right";
            this.lblTechnicalGroupDSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblTechnicalGroupDSum.Top = 0F;
            this.lblTechnicalGroupDSum.Width = 1F;
            // 
            // lblTechnicalGroupOtherSum
            // 
            this.lblTechnicalGroupOtherSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupOtherSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupOtherSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupOtherSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupOtherSum.Height = 0.2F;
            this.lblTechnicalGroupOtherSum.HyperLink = null;
            this.lblTechnicalGroupOtherSum.Left = 15F;
            this.lblTechnicalGroupOtherSum.Name = "lblTechnicalGroupOtherSum";
            this.lblTechnicalGroupOtherSum.Style = "background-color: Yellow; text-align: right";
            this.lblTechnicalGroupOtherSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblTechnicalGroupOtherSum.Top = 0F;
            this.lblTechnicalGroupOtherSum.Width = 1F;
            // 
            // lblTurnoverSum
            // 
            this.lblTurnoverSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTurnoverSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTurnoverSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTurnoverSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTurnoverSum.Height = 0.2F;
            this.lblTurnoverSum.HyperLink = null;
            this.lblTurnoverSum.Left = 16F;
            this.lblTurnoverSum.Name = "lblTurnoverSum";
            this.lblTurnoverSum.Style = "background-color: Yellow; text-align: right";
            this.lblTurnoverSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblTurnoverSum.Top = 0F;
            this.lblTurnoverSum.Width = 1F;
            // 
            // lblTotalRefund
            // 
            this.lblTotalRefund.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalRefund.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalRefund.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalRefund.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalRefund.Height = 0.2F;
            this.lblTotalRefund.HyperLink = null;
            this.lblTotalRefund.Left = 17F;
            this.lblTotalRefund.Name = "lblTotalRefund";
            this.lblTotalRefund.Style = "background-color: Yellow; text-align: right";
            this.lblTotalRefund.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblTotalRefund.Top = 0F;
            this.lblTotalRefund.Width = 1F;
            // 
            // lblTotalTecSum
            // 
            this.lblTotalTecSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalTecSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalTecSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalTecSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalTecSum.Height = 0.2F;
            this.lblTotalTecSum.HyperLink = null;
            this.lblTotalTecSum.Left = 18F;
            this.lblTotalTecSum.Name = "lblTotalTecSum";
            this.lblTotalTecSum.Style = "background-color: Yellow; text-align: right";
            this.lblTotalTecSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblTotalTecSum.Top = 0F;
            this.lblTotalTecSum.Width = 1F;
            // 
            // lblTotalFinancialSum
            // 
            this.lblTotalFinancialSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalFinancialSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalFinancialSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalFinancialSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTotalFinancialSum.Height = 0.2F;
            this.lblTotalFinancialSum.HyperLink = null;
            this.lblTotalFinancialSum.Left = 19F;
            this.lblTotalFinancialSum.Name = "lblTotalFinancialSum";
            this.lblTotalFinancialSum.Style = "background-color: Yellow; text-align: right";
            this.lblTotalFinancialSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblTotalFinancialSum.Top = 0F;
            this.lblTotalFinancialSum.Width = 1F;
            // 
            // lblDateSum
            // 
            this.lblDateSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDateSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDateSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDateSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDateSum.DataField = "1";
            this.lblDateSum.Height = 0.2F;
            this.lblDateSum.HyperLink = null;
            this.lblDateSum.Left = 0F;
            this.lblDateSum.Name = "lblDateSum";
            this.lblDateSum.Style = "background-color: Yellow";
            this.lblDateSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblDateSum.Top = 0F;
            this.lblDateSum.Width = 1.4F;
            // 
            // lblCustomerNumberSum
            // 
            this.lblCustomerNumberSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumberSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumberSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumberSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumberSum.Height = 0.2F;
            this.lblCustomerNumberSum.HyperLink = null;
            this.lblCustomerNumberSum.Left = 0F;
            this.lblCustomerNumberSum.Name = "lblCustomerNumberSum";
            this.lblCustomerNumberSum.Style = "background-color: Yellow; font-weight: normal";
            this.lblCustomerNumberSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblCustomerNumberSum.Top = 0F;
            this.lblCustomerNumberSum.Width = 0.7F;
            // 
            // lblNameSum
            // 
            this.lblNameSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNameSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNameSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNameSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNameSum.Height = 0.2F;
            this.lblNameSum.HyperLink = null;
            this.lblNameSum.Left = 0.7000003F;
            this.lblNameSum.Name = "lblNameSum";
            this.lblNameSum.Style = "background-color: Yellow";
            this.lblNameSum.Text = Resources.ResText_GeneralParentNode_ToolTip;
            this.lblNameSum.Top = 0F;
            this.lblNameSum.Width = 1.8F;
            // 
            // lblTechnicalGroupG
            // 
            this.lblTechnicalGroupG.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupG.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupG.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupG.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupG.Height = 0.3F;
            this.lblTechnicalGroupG.HyperLink = null;
            this.lblTechnicalGroupG.Left = 14F;
            this.lblTechnicalGroupG.Name = "lblTechnicalGroupG";
            this.lblTechnicalGroupG.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblTechnicalGroupG.Text = "TechnicalGroupG";
            this.lblTechnicalGroupG.Top = 1.104F;
            this.lblTechnicalGroupG.Width = 1F;
            // 
            // txtTechnicalGroupG
            // 
            this.txtTechnicalGroupG.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupG.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupG.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupG.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalGroupG.DataField = "15";
            this.txtTechnicalGroupG.Height = 0.2F;
            this.txtTechnicalGroupG.HyperLink = null;
            this.txtTechnicalGroupG.Left = 14F;
            this.txtTechnicalGroupG.Name = "txtTechnicalGroupG";
            this.txtTechnicalGroupG.Style = "text-align: right";
            this.txtTechnicalGroupG.Text = "";
            this.txtTechnicalGroupG.Top = 0F;
            this.txtTechnicalGroupG.Width = 1F;
            // 
            // lblTechnicalGroupGSum
            // 
            this.lblTechnicalGroupGSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupGSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupGSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupGSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnicalGroupGSum.Height = 0.2F;
            this.lblTechnicalGroupGSum.HyperLink = null;
            this.lblTechnicalGroupGSum.Left = 14F;
            this.lblTechnicalGroupGSum.Name = "lblTechnicalGroupGSum";
            this.lblTechnicalGroupGSum.Style = "background-color: Yellow; text-align: right";
            this.lblTechnicalGroupGSum.Text = "";
            this.lblTechnicalGroupGSum.Top = 0F;
            this.lblTechnicalGroupGSum.Width = 1F;
            // 
            // lblPayedGroupG
            // 
            this.lblPayedGroupG.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupG.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupG.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupG.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupG.Height = 0.3F;
            this.lblPayedGroupG.HyperLink = null;
            this.lblPayedGroupG.Left = 10F;
            this.lblPayedGroupG.Name = "lblPayedGroupG";
            this.lblPayedGroupG.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblPayedGroupG.Text = "PayedGroupG";
            this.lblPayedGroupG.Top = 1.104F;
            this.lblPayedGroupG.Width = 1F;
            // 
            // txtPayedGroupG
            // 
            this.txtPayedGroupG.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupG.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupG.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupG.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPayedGroupG.DataField = "11";
            this.txtPayedGroupG.Height = 0.2F;
            this.txtPayedGroupG.HyperLink = null;
            this.txtPayedGroupG.Left = 10F;
            this.txtPayedGroupG.Name = "txtPayedGroupG";
            this.txtPayedGroupG.Style = "text-align: right";
            this.txtPayedGroupG.Text = "";
            this.txtPayedGroupG.Top = 0F;
            this.txtPayedGroupG.Width = 1F;
            // 
            // lblPayedGroupGSum
            // 
            this.lblPayedGroupGSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupGSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupGSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupGSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPayedGroupGSum.Height = 0.2F;
            this.lblPayedGroupGSum.HyperLink = null;
            this.lblPayedGroupGSum.Left = 10F;
            this.lblPayedGroupGSum.Name = "lblPayedGroupGSum";
            this.lblPayedGroupGSum.Style = "background-color: Yellow; text-align: right";
            this.lblPayedGroupGSum.Text = "";
            this.lblPayedGroupGSum.Top = 0F;
            this.lblPayedGroupGSum.Width = 1F;
            // 
            // rptPaymentViewPublic
            // 
            this.MasterReport = false;
            this.PageSettings.PaperHeight = 11F;
            this.PageSettings.PaperWidth = 8.5F;
            this.PrintWidth = 20.1F;
            this.Sections.Add(this.reportHeader1);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.reportFooter1);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" +
                        "l; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: i" +
                        "talic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.txtCash)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCard)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBank)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTotalPayed)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPayedGroupF)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPayedGroupD)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPayedGroupOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnicalGroupF)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnicalGroupD)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFinancial)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTec)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRefund)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTurnover)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnicalGroupOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportSelection)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportDatePrinted)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCash)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCard)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBank)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalPayed)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupF)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupD)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupF)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupD)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Headers_ReaperOrganisationName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFinancial)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRefund)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTurnover)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTec)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCashSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCardSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPostSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBankSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupFSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupDSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupOtherSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupFSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupDSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupOtherSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTurnoverSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalRefund)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalTecSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalFinancialSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDateSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerNumberSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNameSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupG)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnicalGroupG)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnicalGroupGSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupG)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPayedGroupG)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPayedGroupGSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
        #endregion
    }
}
