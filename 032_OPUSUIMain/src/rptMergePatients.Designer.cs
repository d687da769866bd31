#pragma warning disable 1591

namespace OPUS.UI.Main
{
    internal class rptMergePatients : DataDynamics.ActiveReports.ActiveReport
    {
        // ─── Layout ───────────────────────────────────────────────────────────
        private const float ROW_HEIGHT      = 0.22f;
        private const float SPACER_HEIGHT   = 0.10f;
        private const float SECTION_SPACER  = 0.25f;
        private const float SEP_HEIGHT      = 0.08f;
        private const float IND             = 0.10f;

        private const float COL_DATE   = 0.98f;
        private const float COL_STATUS = 0.90f;
        private const float COL_TOOTH  = 0.40f;
        private const float COL_TEXT   = 3.27f;
        private const float COL_AMOUNT = 1.50f;
        private const float COL_GAP    = 0.06f;

        // ─── Controls ─────────────────────────────────────────────────────────
        private DataDynamics.ActiveReports.Label   _lblPrintedBy;
        private DataDynamics.ActiveReports.Label   _lblPageNo;
        private DataDynamics.ActiveReports.TextBox _tbFullText;
        private DataDynamics.ActiveReports.TextBox _tbDate;
        private DataDynamics.ActiveReports.TextBox _tbStatus;
        private DataDynamics.ActiveReports.TextBox _tbTooth;
        private DataDynamics.ActiveReports.TextBox _tbText;
        private DataDynamics.ActiveReports.TextBox _tbAmount;
        private DataDynamics.ActiveReports.Line    _lineBottom;

        // ─── Constructor ──────────────────────────────────────────────────────
        public rptMergePatients(System.Data.DataSet ds, string timestamp)
        {
            ((System.ComponentModel.ISupportInitialize)this).BeginInit();
            this.MasterReport = false;
            StyleSheet.Add(new DDCssLib.StyleSheetRule(
                "font-family: Arial; " +
                "font-style: normal; " +
                "text-decoration: none; " +
                "font-weight: normal; " +
                "font-size: 9pt; " +
                "color: Black", "Normal"));
            ((System.ComponentModel.ISupportInitialize)this).EndInit();

            PageSettings.Margins.Left   = 0.55f;   // ~40pt
            PageSettings.Margins.Right  = 0.30f;
            PageSettings.Margins.Top    = 0.50f;
            PageSettings.Margins.Bottom = 0.30f;
            PrintWidth = 7.42f;                     // 8.27 - 0.55 - 0.30

            BuildPageHeader(timestamp);
            BuildDetail();
            BuildPageFooter();

            DataSource = ds;
            DataMember = "MergeReport";
        }

        // ─── Page Header ──────────────────────────────────────────────────────
        private void BuildPageHeader(string timestamp)
        {
            var header = new DataDynamics.ActiveReports.PageHeader();
            header.Height = 0.55f;

            var lblTitle = new DataDynamics.ActiveReports.Label();
            lblTitle.Text   = OPUS.UI.General.Properties.Resources.rptMergePatients_Text;
            lblTitle.Left   = 0f;
            lblTitle.Top    = 0.05f;
            lblTitle.Width  = PrintWidth - 2.50f;
            lblTitle.Height = 0.30f;
            lblTitle.Style  = "font-size: 13pt; font-weight: bold; text-align: left";
            header.Controls.Add(lblTitle);

            var lblTimestamp = new DataDynamics.ActiveReports.Label();
            lblTimestamp.Text   = timestamp;
            lblTimestamp.Left   = PrintWidth - 2.50f;
            lblTimestamp.Top    = 0.10f;
            lblTimestamp.Width  = 2.50f;
            lblTimestamp.Height = ROW_HEIGHT;
            lblTimestamp.Style  = "font-size: 8pt; text-align: right";
            header.Controls.Add(lblTimestamp);

            Sections.Add(header);
        }

        // ─── Detail ───────────────────────────────────────────────────────────
        private void BuildDetail()
        {
            var detail = new DataDynamics.ActiveReports.Detail();
            detail.CanGrow = true;
            detail.Height  = ROW_HEIGHT;
            detail.Format += Detail_Format;

            // FullText — full-width text for section, label and balance rows
            _tbFullText = new DataDynamics.ActiveReports.TextBox();
            _tbFullText.DataField = "FullText";
            _tbFullText.Left      = IND;
            _tbFullText.Top       = 0f;
            _tbFullText.Width     = PrintWidth - IND;
            _tbFullText.Height    = ROW_HEIGHT;
            _tbFullText.CanGrow   = true;
            detail.Controls.Add(_tbFullText);

            // Structured columns (hidden for header/separator/spacer rows)
            float x = IND;
            float xAmount = PrintWidth - COL_AMOUNT;
            // Right column origins
            float xText   = x + COL_DATE + COL_GAP + COL_STATUS + COL_GAP + COL_TOOTH + COL_GAP;

            _tbDate = new DataDynamics.ActiveReports.TextBox();
            _tbDate.DataField = "Date";
            _tbDate.Left   = x;   x += COL_DATE + COL_GAP;
            _tbDate.Top    = 0f;
            _tbDate.Width  = COL_DATE;
            _tbDate.Height = ROW_HEIGHT;
            detail.Controls.Add(_tbDate);

            _tbStatus = new DataDynamics.ActiveReports.TextBox();
            _tbStatus.DataField = "Status";
            _tbStatus.Left   = x;   x += COL_STATUS + COL_GAP;
            _tbStatus.Top    = 0f;
            _tbStatus.Width  = COL_STATUS;
            _tbStatus.Height = ROW_HEIGHT;
            detail.Controls.Add(_tbStatus);

            _tbTooth = new DataDynamics.ActiveReports.TextBox();
            _tbTooth.DataField = "Tooth";
            _tbTooth.Left   = x;
            _tbTooth.Top    = 0f;
            _tbTooth.Width  = COL_TOOTH;
            _tbTooth.Height = ROW_HEIGHT;
            detail.Controls.Add(_tbTooth);

            _tbText = new DataDynamics.ActiveReports.TextBox();
            _tbText.DataField = "Text";
            _tbText.Left   = xText;
            _tbText.Top    = 0f;
            _tbText.Width  = COL_TEXT;
            _tbText.Height = ROW_HEIGHT;
            detail.Controls.Add(_tbText);

            _tbAmount = new DataDynamics.ActiveReports.TextBox();
            _tbAmount.DataField = "Amount";
            _tbAmount.Left   = xAmount;
            _tbAmount.Top    = 0f;
            _tbAmount.Width  = COL_AMOUNT;
            _tbAmount.Height = ROW_HEIGHT;
            detail.Controls.Add(_tbAmount);

            // Bottom border line (shown for separator rows only)
            _lineBottom = new DataDynamics.ActiveReports.Line();
            _lineBottom.X1 = IND;
            _lineBottom.X2 = PrintWidth;
            _lineBottom.Y1 = SEP_HEIGHT * 0.5f;
            _lineBottom.Y2 = SEP_HEIGHT * 0.5f;
            detail.Controls.Add(_lineBottom);

            Sections.Add(detail);
        }

        // Show/hide controls per RowType and set fonts
        private void Detail_Format(object sender, System.EventArgs e)
        {
            string rowType = Fields["RowType"].Value?.ToString() ?? "";
            var section = (DataDynamics.ActiveReports.Detail)sender;

            // Default: hide everything, apply per-rowtype
            _tbFullText.Visible = false;
            _tbDate.Visible     = false;
            _tbStatus.Visible   = false;
            _tbTooth.Visible    = false;
            _tbText.Visible     = false;
            _tbAmount.Visible   = false;
            _lineBottom.Visible = false;

            switch (rowType)
            {
                case "spacer":
                    section.Height = SPACER_HEIGHT;
                    break;

                case "sectionSpacer":
                    section.Height = SECTION_SPACER;
                    break;

                case "patientSection":
                    section.Height = ROW_HEIGHT;
                    _tbFullText.Left    = 0f;
                    _tbFullText.Width   = PrintWidth;
                    _tbFullText.Visible = true;
                    _tbFullText.Style   = "font-size: 10pt; font-weight: bold";
                    break;

                case "patientInfo":
                    section.Height = ROW_HEIGHT;
                    _tbDate.Visible     = true;
                    _tbDate.Style       = "font-size: 10pt";
                    _tbText.Left        = IND + COL_DATE + COL_GAP;
                    _tbText.Width       = PrintWidth - COL_AMOUNT - COL_GAP - (IND + COL_DATE + COL_GAP);
                    _tbText.Visible     = true;
                    _tbText.Style       = "font-size: 10pt";
                    _tbAmount.Visible   = true;
                    _tbAmount.Style     = "font-size: 10pt";
                    _tbAmount.Left      = PrintWidth - COL_AMOUNT;
                    _tbAmount.Width     = COL_AMOUNT;
                    break;

                case "sectionLabel":
                    section.Height = ROW_HEIGHT;
                    _tbFullText.Left    = 0f;
                    _tbFullText.Width   = PrintWidth;
                    _tbFullText.Visible = true;
                    _tbFullText.Style   = "font-size: 10pt; font-weight: bold";
                    break;

                case "journalColHeader":
                    section.Height  = ROW_HEIGHT;
                    _tbDate.Visible   = true;
                    _tbStatus.Visible = true;
                    _tbTooth.Visible  = true;
                    _tbText.Left      = IND + COL_DATE + COL_GAP + COL_STATUS + COL_GAP + COL_TOOTH + COL_GAP;
                    _tbText.Width     = COL_TEXT;
                    _tbText.Visible   = true;
                    _tbAmount.Visible = true;
                    _tbAmount.Left    = PrintWidth - COL_AMOUNT;
                    _tbAmount.Width   = COL_AMOUNT;
                    _tbDate.Style     = "font-weight: bold";
                    _tbStatus.Style   = "font-weight: bold";
                    _tbTooth.Style    = "font-weight: bold";
                    _tbText.Style     = "font-weight: bold";
                    _tbAmount.Style   = "font-weight: bold; text-align: right";
                    break;

                case "dateColHeader":
                    section.Height  = ROW_HEIGHT;
                    _tbDate.Visible = true;
                    _tbDate.Style   = "font-weight: bold";
                    break;

                case "journalBalance":
                    section.Height = ROW_HEIGHT;
                    _tbFullText.Left    = 0f;
                    _tbFullText.Width   = PrintWidth;
                    _tbFullText.Visible = true;
                    _tbFullText.Style   = "font-weight: bold; text-align: right";
                    break;

                case "separator":
                    section.Height = SEP_HEIGHT;
                    _lineBottom.Visible = true;
                    break;

                case "journalRow":
                    section.Height  = ROW_HEIGHT;
                    _tbDate.Visible   = true;
                    _tbStatus.Visible = true;
                    _tbTooth.Visible  = true;
                    _tbText.Left      = IND + COL_DATE + COL_GAP + COL_STATUS + COL_GAP + COL_TOOTH + COL_GAP;
                    _tbText.Width     = COL_TEXT;
                    _tbText.Visible   = true;
                    _tbAmount.Visible = true;
                    _tbAmount.Left    = PrintWidth - COL_AMOUNT;
                    _tbAmount.Width   = COL_AMOUNT;
                    _tbDate.Style     = "";
                    _tbStatus.Style   = "";
                    _tbTooth.Style    = "";
                    _tbText.Style     = "";
                    _tbAmount.Style   = "text-align: right";
                    break;

                case "dateRow":
                    section.Height  = ROW_HEIGHT;
                    _tbDate.Visible = true;
                    _tbDate.Style   = "";
                    break;

                default:
                    section.Height = ROW_HEIGHT;
                    break;
            }
        }

        // ─── Page Footer ──────────────────────────────────────────────────────
        private void BuildPageFooter()
        {
            var footer = new DataDynamics.ActiveReports.PageFooter();
            footer.Height = 0.30f;

            _lblPrintedBy = new DataDynamics.ActiveReports.Label();
            _lblPrintedBy.Left   = 0f;
            _lblPrintedBy.Top    = 0.05f;
            _lblPrintedBy.Width  = PrintWidth - COL_AMOUNT;
            _lblPrintedBy.Height = 0.20f;
            _lblPrintedBy.Style  = "font-size: 8pt; text-align: left";
            footer.Controls.Add(_lblPrintedBy);

            _lblPageNo = new DataDynamics.ActiveReports.Label();
            _lblPageNo.Left   = PrintWidth - 1.20f;
            _lblPageNo.Top    = 0.05f;
            _lblPageNo.Width  = 1.20f;
            _lblPageNo.Height = 0.20f;
            _lblPageNo.Style  = "font-size: 8pt; text-align: right";
            footer.Controls.Add(_lblPageNo);

            footer.Format += PageFooter_Format;
            Sections.Add(footer);
        }

        private void PageFooter_Format(object sender, System.EventArgs e)
        {
            string user = OPUS.Global.OpusGlobal.Instance()?.ActiveUser?.FullName ?? "";
            _lblPrintedBy.Text = OPUS.UI.Main.Properties.Resources.rptMergePatients_PrintedBy + ": " + user;
            _lblPageNo.Text    = OPUS.UI.Main.Properties.Resources.rptMergePatients_Page + " " + PageNumber;
        }
    }
}
