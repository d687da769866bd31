/*
 * Turns a table of payment lines into a landscape report with one row per date or per customer,
 * plus a footer of column totals. The constructor fixes the order of work. It builds the designer
 * controls and an empty string-typed table, chooses the visible key columns and lays out the
 * amount columns left to right. It then folds the input rows into the table, computes the footer
 * totals from that table and sets the header labels from resources. Amounts are stored as
 * formatted text, so each step that adds to one first strips spaces and parses it back. At print
 * time detail_BeforePrint makes a detail row taller when the name text is long.
 */
using System;
using OPUS.UI.General.Properties;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;

namespace OPUS.UI.General.Reports
{
    /// <summary>
    /// Summary description for rptPaymentViewPrivate.
    /// </summary>
    public class rptPaymentViewPrivate : DataDynamics.ActiveReports.ActiveReport
    {
        /// <summary>
        /// Output table built by InitDataTable, filled by FillDataSource and summed by AddTotalRow.
        /// It is also the report's DataSource, so the detail band prints its rows.
        /// </summary>
        private System.Data.DataSet sourceDS;
        /// <summary>
        /// Set once by the constructor. FillDataSource reads it to choose the grouping key and
        /// ToogleColumns reads it to choose the layout. It takes precedence over showName.
        /// </summary>
        private bool sortByDate;
        /// <summary>
        /// Read only by ToogleColumns, and only when sortByDate is false: true shows customer
        /// number and name, false shows the number alone. FillDataSource copies DisplayedName
        /// either way.
        /// </summary>
        private bool showName;
    


        /// <summary>
        /// Create new instance of rptPaymentViewPrivate report
        /// </summary>
        /// <param name="sortByDate">If true, rows are grouped by dtmDate, otherwise by actor-id</param>
        public rptPaymentViewPrivate(System.Data.DataSet source, bool sortByDate, bool showName)
        {
            // Both flags must be stored before ToogleColumns and FillDataSource run, since those
            // methods read the fields rather than taking parameters.
            this.sortByDate = sortByDate;
            this.showName = showName;
            this.PageSettings.Margins.Left = 0.5f;

            // InitializeComponent creates every label and text box. The later steps move, hide or
            // fill these controls and would meet null fields if run before it.
            InitializeComponent();
            // sourceDS must exist before FillDataSource adds group rows to it.
            InitDataTable();
            ToogleColumns();
            // The input DataSet is only read here. Its rows are folded into sourceDS, and the
            // report binds to sourceDS, not to the input.
            FillDataSource(source);
            // Runs after FillDataSource so it sums the finished group rows. It writes the totals
            // straight into the footer text boxes.
            AddTotalRow(sourceDS);
            // Replaces the designer's fixed header texts with resource strings, so it must follow
            // InitializeComponent.
            Translate();
            // Orientation and right margin are set after the designer's paper size of 8.5 by 11.
            // The left margin set above is kept.
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;
            this.PageSettings.Margins.Right = 0.0f;
		}

        /// <summary>
        /// Collapses the input rows into one output row per date or per ActorID, adding each row's
        /// Inbet into the columns picked by Kode, Type, RecordKode and JKode. Only consecutive rows
        /// with the same key are merged, so the input must already be sorted by that key. A key
        /// that shows up again later starts a second row. An empty input table gives a report
        /// with no rows.
        /// </summary>
        private void FillDataSource(System.Data.DataSet ds)
        {
            // Key of the group row in progress. Only the one that matches sortByDate is used.
            int oldActorID = 0;
            DateTime oldDate = DateTime.MinValue;

            double amountValue = 0;
            double dcValue = 0;

            // With no input rows the report is bound to the empty table. AddTotalRow then finds
            // nothing to add, and the footer text boxes keep their null text.
            if (ds.Tables[0].Rows.Count == 0)
            {
                this.DataSource = sourceDS;
                this.DataMember = "Table";
                return;
            }


            // dr is the group row in progress. It is not in the table until a key change or the
            // end of the loop adds it, so each new group starts from the zeros set by
            // InitDataSource.
            System.Data.DataRow dr = sourceDS.Tables[0].NewRow();
            InitDataSource(dr);
            // The first input row seeds the key, so the loop does not close an empty group on its
            // first pass.
            if (sortByDate)
            {
                oldDate = DateTime.Parse(ds.Tables[0].Rows[0]["dtmDate"].ToString());
            }
            else
            {
                oldActorID = (int)ds.Tables[0].Rows[0]["ActorID"];
            }

            foreach (System.Data.DataRow dtRow in ds.Tables[0].Rows)
            {
                if (sortByDate)
                {
                    // Dates are compared as full DateTime values parsed from the text, so two rows
                    // on the same day with different times give two output rows.
                    if (oldDate != DateTime.Parse(dtRow["dtmDate"].ToString()))
                    {
                        // Adding the row closes the group. Its columns are not touched again.
                        sourceDS.Tables[0].Rows.Add(dr);
                        dr = sourceDS.Tables[0].NewRow();
                        InitDataSource(dr);
                        oldDate = DateTime.Parse(dtRow["dtmDate"].ToString());
                    }
                    // Written on every row of the group, so the output row keeps the date of its
                    // last input row, which equals the key.
                    dr["Date"] = dtRow["dtmDate"];
                }
                else
                {
                    // ActorID is cast to int on each row, so every input row must hold an int
                    // there, not DBNull.
                    if (oldActorID != (int)dtRow["ActorID"])
                    {
                        sourceDS.Tables[0].Rows.Add(dr);
                        dr = sourceDS.Tables[0].NewRow();
                        InitDataSource(dr);
                        oldActorID = (int)dtRow["ActorID"];
                    }
                    // Like Date, these are overwritten by each row of the group and end up holding
                    // the values from its last input row.
                    dr["CustomerNo"] = dtRow["CustomerNo"];
                    dr["DisplayedName"] = dtRow["DisplayedName"];
                }

                // Kode picks the payment column. Each case parses Inbet with spaces removed and
                // treats an empty Inbet as 0. Any other Kode adds nothing here.
                int code = Int32.Parse(dtRow["Kode"].ToString());
                switch (code)
                {
                    case 2000:
                        amountValue = (!String.IsNullOrEmpty(dtRow["Inbet"].ToString()) ?
                            double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")) : 0);
                        string cashText = dr["Cash"].ToString().Replace(" ", "");
                        // The sum is written back with the custom format, whose spaces are literal
                        // separators between digit groups. That is why every read of an amount
                        // column strips spaces before double.Parse. The column holds strings, so
                        // the value stays text.
                        dr["Cash"] = String.Format("{0:## ### ##0.00}", double.Parse(cashText) + amountValue);
                        break;
                    case 2100:
                        amountValue = (!String.IsNullOrEmpty(dtRow["Inbet"].ToString()) ?
                            double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")) : 0);
                        // An empty or 0 CodeX goes to Card and a CodeX of 1 goes to CCard. Any
                        // other CodeX value leaves both unchanged. CCard is hidden by
                        // ToogleColumns but still summed by AddTotalRow.
                        if (String.IsNullOrEmpty(dtRow["CodeX"].ToString()) || Int32.Parse(dtRow["CodeX"].ToString()) == 0)
                        {
                            string cardText = dr["Card"].ToString().Replace(" ", "");
                            dr["Card"] = String.Format("{0:## ### ##0.00}", double.Parse(cardText) + amountValue);
                        }
                        else if (!String.IsNullOrEmpty(dtRow["CodeX"].ToString()) && Int32.Parse(dtRow["CodeX"].ToString()) == 1)
                        {
                            string cCardText = dr["CCard"].ToString().Replace(" ", "");
                            dr["CCard"] = String.Format("{0:## ### ##0.00}", double.Parse(cCardText) + amountValue);
                        }
                        break;
                    case 2200:
                        amountValue = (!String.IsNullOrEmpty(dtRow["Inbet"].ToString()) ?
                            double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")) : 0);
                        string bankText = dr["Bank"].ToString().Replace(" ", "");
                        dr["Bank"] = String.Format("{0:## ### ##0.00}", double.Parse(bankText) + amountValue);
                        break;
                    case 2300:
                        amountValue = (!String.IsNullOrEmpty(dtRow["Inbet"].ToString()) ?
                            double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")) : 0);
                        string postText = dr["Post"].ToString().Replace(" ", "");
                        dr["Post"] = String.Format("{0:## ### ##0.00}", double.Parse(postText) + amountValue);
                        break;
                    case 2400:
                        amountValue = (!String.IsNullOrEmpty(dtRow["Inbet"].ToString()) ?
                            double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")) : 0);
                        // Loss may already hold a nonzero or negative value from earlier rows of
                        // the group through the Type switch, so its current value is parsed and
                        // kept.
                        dcValue = (!String.IsNullOrEmpty(dr["Loss"].ToString()) ?
                            double.Parse(dr["Loss"].ToString().Replace(" ", "")) : 0);
                        dr["Loss"] = String.Format("{0:## ### ##0.00}", dcValue + amountValue);
                        break;
                }

                // Type is handled independently of Kode, so one input row can add its Inbet to a
                // payment column and also to Insurance, Loss or Technical. Example: a row with
                // Kode 2000, Type 2 and Inbet 100 adds 100 to Cash and 100 to Insurance.
                int type = Int32.Parse(dtRow["Type"].ToString());
                switch (type)
                {
                    case 2:
                        string insuranceTextType2 = dr["Insurance"].ToString().Replace(" ", "");
                        dr["Insurance"] = String.Format("{0:## ### ##0.00}",
                            double.Parse(insuranceTextType2) + double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")));
                        break;
                    case 3:
                        string insuranceTextType3 = dr["Insurance"].ToString().Replace(" ", "");
                        dr["Insurance"] = String.Format("{0:## ### ##0.00}",
                            double.Parse(insuranceTextType3) + double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")));
                        // Loss is reduced by this row's Inbet.
                        dr["Loss"] = String.Format("{0:## ### ##0.00}", double.Parse(dr["Loss"].ToString().Replace(" ", "")) - double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")));
                        break;
                    case 5:
                        string lossText = dr["Loss"].ToString().Replace(" ", "");
                        dr["Loss"] = String.Format("{0:## ### ##0.00}",
                            double.Parse(lossText) - double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")));
                        break;
                    case 7:
                        string technicalText = dr["Technical"].ToString().Replace(" ", "");
                        dr["Technical"] = String.Format("{0:## ### ##0.00}",
                            double.Parse(technicalText) + double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")));
                        break;
                }

                // A RecordKode from 10000 to 29999 with a nonzero TechnicanAmount adds that amount
                // to Technical. 27500 and 29397 are excluded here, and the JKode switch below
                // handles those two codes through Inbet. TechnicanAmount is parsed as a double for
                // both the test and the sum.
                int rcode = Int32.Parse(dtRow["RecordKode"].ToString());
                if (rcode > 9999 && rcode < 30000 && !String.IsNullOrEmpty(dtRow["TechnicanAmount"].ToString())
                    && rcode != 27500 && rcode != 29397 && rcode > 0 && double.Parse(dtRow["TechnicanAmount"].ToString().Replace(" ", "")) != 0)
                {
                    string technicalText = dr["Technical"].ToString().Replace(" ", "");
                    dr["Technical"] = String.Format("{0:## ### ##0.00}",
                        double.Parse(technicalText) + double.Parse(dtRow["TechnicanAmount"].ToString().Replace(" ", "")));
                }

                amountValue = (!String.IsNullOrEmpty(dtRow["Inbet"].ToString()) ?
                            double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")) : 0);
                // JKode is a third switch, independent of Kode and Type, so the same Inbet can be
                // counted once per switch. For example, it can go to Bank through Kode and to MVA1
                // through JKode.
                int jcode = Int32.Parse(dtRow["JKode"].ToString());
                switch (jcode)
                {
                    case 2500:
                        dr["Financial"] = String.Format("{0:## ### ##0.00}", double.Parse(dr["Financial"].ToString().Replace(" ", "")) + double.Parse(dtRow["Inbet"].ToString()));
                        break;
                    case 7500:
                        dr["MVA1"] = String.Format("{0:## ### ##0.00}", double.Parse(dr["MVA1"].ToString().Replace(" ", "")) + double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")));
                        break;
                    case 7501:
                        dr["MVA2"] = String.Format("{0:## ### ##0.00}", double.Parse(dr["MVA2"].ToString().Replace(" ", "")) + double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")));
                        break;
                    case 25200:
                        dr["Sale"] = String.Format("{0:## ### ##0.00}", double.Parse(dr["Sale"].ToString().Replace(" ", "")) + double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")));
                        break;

                    case 27500:
                    case 29397:
                        dr["Technical"] = String.Format("{0:## ### ##0.00}", double.Parse(dr["Technical"].ToString().Replace(" ", "")) + double.Parse(dtRow["Inbet"].ToString().Replace(" ", "")));
                        break;

                }

                // None of these branches has an effect on the output.
                if (!String.IsNullOrEmpty(dtRow["HealthGroup"].ToString()))
                {
                }
                else if (dtRow["BirthDate"] != System.DBNull.Value)
                {
                    int BirthDate = DateTime.Parse(dtRow["BirthDate"].ToString()).Year;
                    int levdato = 0;
                    if (!String.IsNullOrEmpty(dtRow["RefDato"].ToString()))
                    {
                        levdato = DateTime.Parse(dtRow["RefDato"].ToString()).Year;
                    }
                    else
                    {
                        levdato = oldDate.Year;
                    }
                }
                else if ((int)dtRow["CustomerNo"] < 0)
                {
                    // This moves on to the next input row. It happens when HealthGroup is empty,
                    // BirthDate is DBNull and CustomerNo is negative. This row's amounts have
                    // already been added to the group row in progress.
                    continue;
                }
            }

            // The last group is never closed inside the loop, so it is added here. With a single
            // distinct key the table ends with exactly one row.
            sourceDS.Tables[0].Rows.Add(dr);
            this.DataSource = sourceDS;
            this.DataMember = "Table";
        }

        /// <summary>
        /// Sums each amount column across all rows of ds and shows each sum in the matching footer
        /// text box. totalRow comes from the table only as a scratch row and is never added to it,
        /// so the detail band does not print it. A footer box is written only when some row has a
        /// non-empty value in that column. FillDataSource zero-fills every group row, so for its
        /// output that means any non-empty table.
        /// </summary>
        private void AddTotalRow(System.Data.DataSet ds)
        {
            System.Data.DataRow totalRow = ds.Tables[0].NewRow();
            foreach (System.Data.DataRow dr in ds.Tables[0].Rows)
            {
                double val, tot;
                if (!String.IsNullOrEmpty(dr["Cash"].ToString()))
                {
                    val = double.Parse(dr["Cash"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["Cash"].ToString()))
                        ? double.Parse(totalRow["Cash"].ToString()) : 0;
                    // Storing the double in the string column keeps its plain ToString text with
                    // no group spaces. That is why the running total is parsed without removing
                    // spaces.
                    totalRow["Cash"] = val + tot;
                    // The footer text is rewritten after each row, so it ends with the grand
                    // total. Example: rows whose Cash texts hold 1200 and 300.5 give 1500.5, shown
                    // in the same space-grouped, two-decimal format as the detail cells.
                    txtCashSum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["Cash"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["Card"].ToString()))
                {
                    val = double.Parse(dr["Card"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["Card"].ToString()))
                        ? double.Parse(totalRow["Card"].ToString()) : 0;
                    totalRow["Card"] = val + tot;
                    txtCardSum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["Card"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["CCard"].ToString()))
                {
                    val = double.Parse(dr["CCard"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["CCard"].ToString()))
                        ? double.Parse(totalRow["CCard"].ToString()) : 0;
                    totalRow["CCard"] = val + tot;
                    txtCCardSum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["CCard"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["Bank"].ToString()))
                {
                    val = double.Parse(dr["Bank"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["Bank"].ToString()))
                        ? double.Parse(totalRow["Bank"].ToString()) : 0;
                    totalRow["Bank"] = val + tot;
                    txtBankSum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["Bank"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["Post"].ToString()))
                {
                    val = double.Parse(dr["Post"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["Post"].ToString()))
                        ? double.Parse(totalRow["Post"].ToString()) : 0;
                    totalRow["Post"] = val + tot;
                    txtPostSum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["Post"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["Loss"].ToString()))
                {
                    val = double.Parse(dr["Loss"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["Loss"].ToString()))
                        ? double.Parse(totalRow["Loss"].ToString()) : 0;
                    totalRow["Loss"] = val + tot;
                    txtLossSum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["Loss"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["Financial"].ToString()))
                {
                    val = double.Parse(dr["Financial"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["Financial"].ToString()))
                        ? double.Parse(totalRow["Financial"].ToString()) : 0;
                    totalRow["Financial"] = val + tot;
                    txtFinancialSum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["Financial"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["Technical"].ToString()))
                {
                    val = double.Parse(dr["Technical"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["Technical"].ToString()))
                        ? double.Parse(totalRow["Technical"].ToString()) : 0;
                    totalRow["Technical"] = val + tot;
                    txtTechnicalSum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["Technical"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["Sale"].ToString()))
                {
                    val = double.Parse(dr["Sale"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["Sale"].ToString()))
                        ? double.Parse(totalRow["Sale"].ToString()) : 0;
                    totalRow["Sale"] = val + tot;
                    txtSalesSum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["Sale"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["MVA1"].ToString()))
                {
                    val = double.Parse(dr["MVA1"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["MVA1"].ToString()))
                        ? double.Parse(totalRow["MVA1"].ToString()) : 0;
                    totalRow["MVA1"] = val + tot;
                    txtMVA1Sum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["MVA1"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["MVA2"].ToString()))
                {
                    val = double.Parse(dr["MVA2"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["MVA2"].ToString()))
                        ? double.Parse(totalRow["MVA2"].ToString()) : 0;
                    totalRow["MVA2"] = val + tot;
                    txtMVA2Sum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["MVA2"].ToString()));
                }
                if (!String.IsNullOrEmpty(dr["Insurance"].ToString()))
                {
                    val = double.Parse(dr["Insurance"].ToString().Replace(" ", ""));
                    tot = (!String.IsNullOrEmpty(totalRow["Insurance"].ToString()))
                        ? double.Parse(totalRow["Insurance"].ToString()) : 0;
                    totalRow["Insurance"] = val + tot;
                    txtInsuranceSum.Text = String.Format("{0:## ### ##0.00}", double.Parse(totalRow["Insurance"].ToString()));
                }
            }

        }

        /// <summary>
        /// Hides the key columns that the grouping does not use and packs the rest from the left
        /// edge, in header, detail and footer together. Each amount column is placed at the
        /// previous column's X plus its width, so the chain must run in this order: Cash, then
        /// Card, Bank, Post and the rest.
        /// </summary>
        private void ToogleColumns()
        {
            if (sortByDate)
            {
                this.lblCustomerNumber.Visible = false;
                this.txtCustomerNo.Visible = false;
                this.txtCustomerNumberSum.Visible = false;

                this.lblName.Visible = false;
                this.txtName.Visible = false;
                this.txtNameSum.Visible = false;

                // Label Y is 1 and text box Y is 0. The labels stay one unit down in the header
                // band, below the title labels, and the detail and footer boxes sit at the top of
                // their bands.
                this.lblDate.Location = new System.Drawing.PointF(0, 1);
                this.txtDate.Location = new System.Drawing.PointF(0, 0);
                this.txtDateSum.Location = new System.Drawing.PointF(0, 0);

                // Example: lblDate has a width of 0.9, so Cash starts at 0.9, Card at 1.9 and Bank
                // at 2.9.
                this.lblCash.Location = new System.Drawing.PointF(this.lblDate.Location.X + this.lblDate.Width, 1);
                this.txtCash.Location = new System.Drawing.PointF(this.txtDate.Location.X + this.txtDate.Width, 0);
                this.txtCashSum.Location = new System.Drawing.PointF(this.txtDateSum.Location.X + this.txtDateSum.Width, 0);
            }
            else if (showName)
            {
                // Per-customer layout with names: the date column is hidden and the number column
                // moves to the left edge.
                this.lblDate.Visible = false;
                this.txtDate.Visible = false;
                this.txtDateSum.Visible = false;

                this.lblCustomerNumber.Location = new System.Drawing.PointF(0, 1);
                this.txtCustomerNo.Location = new System.Drawing.PointF(0, 0);
                this.txtCustomerNumberSum.Location = new System.Drawing.PointF(0, 0);

                // Name follows the customer number directly. Its X is the number column's width,
                // 0.6 from the designer, because that column now starts at 0. Cash then starts at
                // 0.6 + 1.5 = 2.1.
                this.lblName.Location = new System.Drawing.PointF(this.lblCustomerNumber.Width, 1);
                this.txtName.Location = new System.Drawing.PointF(this.txtCustomerNo.Width, 0);
                this.txtNameSum.Location = new System.Drawing.PointF(this.txtCustomerNumberSum.Width, 0);

                this.lblCash.Location = new System.Drawing.PointF(this.lblName.Location.X + this.lblName.Width, 1);
                this.txtCash.Location = new System.Drawing.PointF(this.txtName.Location.X + this.txtName.Width, 0);
                this.txtCashSum.Location = new System.Drawing.PointF(this.txtNameSum.Location.X + this.txtNameSum.Width, 0);
            }
            else
            {
                // Per-customer layout without names: both date and name columns are hidden.
                this.lblDate.Visible = false;
                this.txtDate.Visible = false;
                this.txtDateSum.Visible = false;

                this.lblName.Visible = false;
                this.txtName.Visible = false;
                this.txtNameSum.Visible = false;

                // Only the number column remains, so Cash starts at its width of 0.6.
                this.lblCustomerNumber.Location = new System.Drawing.PointF(0, 1);
                this.txtCustomerNo.Location = new System.Drawing.PointF(0, 0);
                this.txtCustomerNumberSum.Location = new System.Drawing.PointF(0, 0);

                this.lblCash.Location = new System.Drawing.PointF(this.lblCustomerNumber.Location.X + this.lblCustomerNumber.Width, 1);
                this.txtCash.Location = new System.Drawing.PointF(this.txtCustomerNo.Location.X + this.txtCustomerNo.Width, 0);
                this.txtCashSum.Location = new System.Drawing.PointF(this.txtCustomerNumberSum.Location.X + this.txtCustomerNumberSum.Width, 0);
            }
            this.lblCard.Location = new System.Drawing.PointF(this.lblCash.Location.X + this.lblCash.Width, 1);
            this.txtCard.Location = new System.Drawing.PointF(this.txtCash.Location.X + this.txtCash.Width, 0);
            this.txtCardSum.Location = new System.Drawing.PointF(this.txtCashSum.Location.X + this.txtCashSum.Width, 0);

            // CCard is hidden under every combination of flags. Bank follows Card directly below,
            // so CCard takes no space in the row.
            this.lblCCard.Visible = false;
            this.txtCCard.Visible = false;
            this.txtCCardSum.Visible = false;

            this.lblCCard.Location = new System.Drawing.PointF(0, 1);
            this.txtCCard.Location = new System.Drawing.PointF(0 + this.txtCard.Width, 0);
            this.txtCCardSum.Location = new System.Drawing.PointF(0 + this.txtCardSum.Width, 0);

            this.lblBank.Location = new System.Drawing.PointF(this.lblCard.Location.X + this.lblCard.Width, 1);
            this.txtBank.Location = new System.Drawing.PointF(this.txtCard.Location.X + this.txtCard.Width, 0);
            this.txtBankSum.Location = new System.Drawing.PointF(this.txtCardSum.Location.X + this.txtCardSum.Width, 0);

            this.lblPost.Location = new System.Drawing.PointF(this.lblBank.Location.X + this.lblBank.Width, 1);
            this.txtPost.Location = new System.Drawing.PointF(this.txtBank.Location.X + this.txtBank.Width, 0);
            this.txtPostSum.Location = new System.Drawing.PointF(this.txtBankSum.Location.X + this.txtBankSum.Width, 0);

            // The Loss label's X is taken from the Post footer box rather than the Post label. The
            // chains above give both the same X and width, so the label still lines up with its
            // column.
            this.lblLoss.Location = new System.Drawing.PointF(this.txtPostSum.Location.X + this.txtPostSum.Width, 1);
            this.txtLoss.Location = new System.Drawing.PointF(this.txtPost.Location.X + this.txtPost.Width, 0);
            this.txtLossSum.Location = new System.Drawing.PointF(this.txtPostSum.Location.X + this.txtPostSum.Width, 0);

            this.lblFinancial.Location = new System.Drawing.PointF(this.lblLoss.Location.X + this.lblLoss.Width, 1);
            this.txtFinancial.Location = new System.Drawing.PointF(this.txtLoss.Location.X + this.txtLoss.Width, 0);
            this.txtFinancialSum.Location = new System.Drawing.PointF(this.txtLossSum.Location.X + this.txtLossSum.Width, 0);

            this.lblTechnical.Location = new System.Drawing.PointF(this.lblFinancial.Location.X + this.lblFinancial.Width, 1);
            this.txtTechnical.Location = new System.Drawing.PointF(this.txtFinancial.Location.X + this.txtFinancial.Width, 0);
            this.txtTechnicalSum.Location = new System.Drawing.PointF(this.txtFinancialSum.Location.X + this.txtFinancialSum.Width, 0);

            this.lblSales.Location = new System.Drawing.PointF(this.lblTechnical.Location.X + this.lblTechnical.Width, 1);
            this.txtSales.Location = new System.Drawing.PointF(this.txtTechnical.Location.X + this.txtTechnical.Width, 0);
            this.txtSalesSum.Location = new System.Drawing.PointF(this.txtTechnicalSum.Location.X + this.txtTechnicalSum.Width, 0);

            this.lblMVA1.Location = new System.Drawing.PointF(this.lblSales.Location.X + this.lblSales.Width, 1);
            this.txtMVA1.Location = new System.Drawing.PointF(this.txtSales.Location.X + this.txtSales.Width, 0);
            this.txtMVA1Sum.Location = new System.Drawing.PointF(this.txtSalesSum.Location.X + this.txtSalesSum.Width, 0);

            this.lblMVA2.Location = new System.Drawing.PointF(this.lblMVA1.Location.X + this.lblMVA1.Width, 1);
            this.txtMVA2.Location = new System.Drawing.PointF(this.txtMVA1.Location.X + this.txtMVA1.Width, 0);
            this.txtMVA2Sum.Location = new System.Drawing.PointF(this.txtMVA1Sum.Location.X + this.txtMVA1Sum.Width, 0);

            this.lblInsurance.Location = new System.Drawing.PointF(this.lblMVA2.Location.X + this.lblMVA2.Width, 1);
            this.txtInsurance.Location = new System.Drawing.PointF(this.txtMVA2.Location.X + this.txtMVA2.Width, 0);
            this.txtInsuranceSum.Location = new System.Drawing.PointF(this.txtMVA2Sum.Location.X + this.txtMVA2Sum.Width, 0);

            // Sets the printable width to 10.7 in place of the designer's value, the same for all
            // three layouts.
            this.PrintWidth = 10.7F;
        }

        /// <summary>
        /// Builds the single output table named "Table", which FillDataSource binds through
        /// DataMember. Columns added by name alone are string columns, so amounts are stored as
        /// text. Each detail text box's DataField names one of these columns.
        /// </summary>
        private void InitDataTable()
        {
            sourceDS = new System.Data.DataSet();
            sourceDS.Tables.Add("Table");
            sourceDS.Tables[0].Columns.Add("Date");
            sourceDS.Tables[0].Columns.Add("CustomerNo");
            sourceDS.Tables[0].Columns.Add("DisplayedName");
            sourceDS.Tables[0].Columns.Add("Cash");
            sourceDS.Tables[0].Columns.Add("Card");
            sourceDS.Tables[0].Columns.Add("CCard");
            sourceDS.Tables[0].Columns.Add("Bank");
            sourceDS.Tables[0].Columns.Add("Post");
            sourceDS.Tables[0].Columns.Add("Loss");
            sourceDS.Tables[0].Columns.Add("Financial");
            sourceDS.Tables[0].Columns.Add("Technical");
            sourceDS.Tables[0].Columns.Add("Sale");
            sourceDS.Tables[0].Columns.Add("MVA1");
            sourceDS.Tables[0].Columns.Add("MVA2");
            sourceDS.Tables[0].Columns.Add("Insurance");
        }

        /// <summary>
        /// Zeroes the twelve amount columns of a new group row so the first addition in
        /// FillDataSource can parse them. The key columns Date, CustomerNo and DisplayedName stay
        /// DBNull until FillDataSource writes the ones for the active key.
        /// </summary>
        private void InitDataSource(System.Data.DataRow row)
        {
            row["Cash"] = 0;
            row["Card"] = 0;
            row["CCard"] = 0;
            row["Bank"] = 0;
            row["Post"] = 0;
            row["Loss"] = 0;
            row["Financial"] = 0;
            row["Technical"] = 0;
            row["Sale"] = 0;
            row["MVA1"] = 0;
            row["MVA2"] = 0;
            row["Insurance"] = 0;
        }

        /// <summary>
        /// Header texts come from the project resources. The Date label and the report header
        /// labels are not set here and keep their designer texts.
        /// </summary>
        private void Translate()
        {
            this.lblCustomerNumber.Text = Resources.str3382;
            this.lblName.Text = Resources.str3316;
            this.lblCash.Text = Resources.str3318;
            this.lblCard.Text = Resources.str3319;
            this.lblCCard.Text = Resources.str8208;
            this.lblPost.Text = Resources.str3386;
            this.lblBank.Text = Resources.str3385;
            this.lblTechnical.Text = Resources.str3325;
            this.lblFinancial.Text = Resources.str3394 + " " + Resources.str3390; 
            this.lblLoss.Text = Resources.str3324;
            this.lblFinancial.Text = Resources.str3390;
            this.lblSales.Text = Resources.str3392;
            this.lblInsurance.Text = Resources.str3329;
            this.lblMVA1.Text = Resources.str3334;
            this.lblMVA2.Text = Resources.str3335;
        }

        /// <summary>
        /// Runs before each detail row prints and gives the row's text boxes one height, based on
        /// the length of the name text. It relies on the order in which the designer added the
        /// controls: txtCustomerNo first, txtName second, then the amount boxes.
        /// </summary>
        private void detail_BeforePrint(object sender, System.EventArgs e)
        {
            // Starts at one line for every row, since the variable is local to each call.
            float cellHeight = 0.200f;
            // Every control in the detail band must be a TextBox, because t is used without a null
            // check after the as cast.
            System.Collections.IEnumerator detailControls = this.detail.Controls.GetEnumerator();
            while (detailControls.MoveNext())
            {
                DataDynamics.ActiveReports.TextBox t = (detailControls.Current as DataDynamics.ActiveReports.TextBox);
                // txtCustomerNo was handled on the step before, so its height was set before the
                // new height was known. That is why it is resized again through no here.
                if (t.Name == "txtName")
                {
                    if (t.Text != null)
                    {
                        // Length / 15 is integer division, so Round has nothing left to round.
                        // Example: 40 characters give 2, so cellHeight is (2 + 1) * 0.2 = 0.6.
                        // With 14 characters the result is 0 and the row stays at 0.2.
                        int cells = (int)Math.Round(Convert.ToDecimal(t.Text.Length / 15), 0);
                        if (cells >= 1)
                        {
                            // One line of height 0.2 for each full 15 characters, plus one more
                            // line.
                            cellHeight = (cells+1) * 0.200f; 

                            no.Height = cellHeight;
                        }
                        else
                            cellHeight = 0.200f;
                    }
                }
                else if (t.Name == "txtCustomerNo")
                {
                    // Keeps a handle on the number box so the name branch can resize it after its
                    // height has already been set.
                    no = t;
                }
                // Reached for every control, so the boxes after txtName in the band's order take
                // the height computed from the name.
                t.Height = cellHeight;
            } 
        }

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        #region ActiveReports Designer generated code
        /// <summary>
        /// The detail band. InitializeComponent wires its BeforePrint event to detail_BeforePrint.
        /// </summary>
        private DataDynamics.ActiveReports.Detail detail;
        /// <summary>
        /// Public, so code outside the class can set these header texts. Nothing in this class
        /// changes them after InitializeComponent.
        /// </summary>
        public DataDynamics.ActiveReports.Label Header_ReportName;
        public DataDynamics.ActiveReports.Label Header_ReportSelection;
        public DataDynamics.ActiveReports.Label Header_ReportDatePrinted;

        /// <summary>
        /// Creates the controls and places them in three sections: the report header with title and
        /// column labels, the detail band bound by DataField to the output table, and the report
        /// footer with the total boxes that AddTotalRow fills. The positions and widths here are
        /// the starting values that ToogleColumns reads and overwrites. Most label texts set here
        /// are replaced by Translate.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptPaymentViewPrivate));
            this.Header_ReportName = new DataDynamics.ActiveReports.Label();
            this.Header_ReportSelection = new DataDynamics.ActiveReports.Label();
            this.Header_ReportDatePrinted = new DataDynamics.ActiveReports.Label();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.txtCustomerNo = new DataDynamics.ActiveReports.TextBox();
            this.txtName = new DataDynamics.ActiveReports.TextBox();
            this.txtCash = new DataDynamics.ActiveReports.TextBox();
            this.txtCard = new DataDynamics.ActiveReports.TextBox();
            this.txtBank = new DataDynamics.ActiveReports.TextBox();
            this.txtPost = new DataDynamics.ActiveReports.TextBox();
            this.txtLoss = new DataDynamics.ActiveReports.TextBox();
            this.txtFinancial = new DataDynamics.ActiveReports.TextBox();
            this.txtTechnical = new DataDynamics.ActiveReports.TextBox();
            this.txtSales = new DataDynamics.ActiveReports.TextBox();
            this.txtMVA1 = new DataDynamics.ActiveReports.TextBox();
            this.txtMVA2 = new DataDynamics.ActiveReports.TextBox();
            this.txtInsurance = new DataDynamics.ActiveReports.TextBox();
            this.txtDate = new DataDynamics.ActiveReports.TextBox();
            this.txtCCard = new DataDynamics.ActiveReports.TextBox();
            this.reportHeader1 = new DataDynamics.ActiveReports.ReportHeader();
            this.lblName = new DataDynamics.ActiveReports.Label();
            this.lblCustomerNumber = new DataDynamics.ActiveReports.Label();
            this.lblCash = new DataDynamics.ActiveReports.Label();
            this.lblCard = new DataDynamics.ActiveReports.Label();
            this.lblBank = new DataDynamics.ActiveReports.Label();
            this.lblPost = new DataDynamics.ActiveReports.Label();
            this.lblLoss = new DataDynamics.ActiveReports.Label();
            this.lblFinancial = new DataDynamics.ActiveReports.Label();
            this.lblTechnical = new DataDynamics.ActiveReports.Label();
            this.lblSales = new DataDynamics.ActiveReports.Label();
            this.lblMVA1 = new DataDynamics.ActiveReports.Label();
            this.lblMVA2 = new DataDynamics.ActiveReports.Label();
            this.lblInsurance = new DataDynamics.ActiveReports.Label();
            this.lblDate = new DataDynamics.ActiveReports.Label();
            this.Header_ReportEmployee = new DataDynamics.ActiveReports.Label();
            this.lblCCard = new DataDynamics.ActiveReports.Label();
            this.reportFooter1 = new DataDynamics.ActiveReports.ReportFooter();
            this.txtCustomerNumberSum = new DataDynamics.ActiveReports.TextBox();
            this.txtDateSum = new DataDynamics.ActiveReports.TextBox();
            this.txtNameSum = new DataDynamics.ActiveReports.TextBox();
            this.txtCashSum = new DataDynamics.ActiveReports.TextBox();
            this.txtCardSum = new DataDynamics.ActiveReports.TextBox();
            this.txtBankSum = new DataDynamics.ActiveReports.TextBox();
            this.txtPostSum = new DataDynamics.ActiveReports.TextBox();
            this.txtLossSum = new DataDynamics.ActiveReports.TextBox();
            this.txtFinancialSum = new DataDynamics.ActiveReports.TextBox();
            this.txtTechnicalSum = new DataDynamics.ActiveReports.TextBox();
            this.txtSalesSum = new DataDynamics.ActiveReports.TextBox();
            this.txtMVA1Sum = new DataDynamics.ActiveReports.TextBox();
            this.txtMVA2Sum = new DataDynamics.ActiveReports.TextBox();
            this.txtInsuranceSum = new DataDynamics.ActiveReports.TextBox();
            this.txtCCardSum = new DataDynamics.ActiveReports.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportSelection)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportDatePrinted)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCash)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCard)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBank)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLoss)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFinancial)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnical)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSales)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMVA1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMVA2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtInsurance)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCCard)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCash)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCard)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBank)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLoss)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFinancial)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnical)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSales)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMVA1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMVA2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblInsurance)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCCard)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerNumberSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDateSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNameSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCashSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCardSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBankSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPostSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLossSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFinancialSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnicalSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSalesSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMVA1Sum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMVA2Sum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtInsuranceSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCCardSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // Header_ReportName
            // 
            this.Header_ReportName.Height = 0.229F;
            this.Header_ReportName.HyperLink = null;
            this.Header_ReportName.Left = 0F;
            this.Header_ReportName.Name = "Header_ReportName";
            this.Header_ReportName.Style = "";
            this.Header_ReportName.Text = "Name";
            this.Header_ReportName.Top = 7.450581E-09F;
            this.Header_ReportName.Width = 2.458F;
            // 
            // Header_ReportSelection
            // 
            this.Header_ReportSelection.Height = 0.24F;
            this.Header_ReportSelection.HyperLink = null;
            this.Header_ReportSelection.Left = 0F;
            this.Header_ReportSelection.Name = "Header_ReportSelection";
            this.Header_ReportSelection.Style = "";
            this.Header_ReportSelection.Text = "Selection";
            this.Header_ReportSelection.Top = 0.229F;
            this.Header_ReportSelection.Width = 2.458F;
            // 
            // Header_ReportDatePrinted
            // 
            this.Header_ReportDatePrinted.Height = 0.25F;
            this.Header_ReportDatePrinted.HyperLink = null;
            this.Header_ReportDatePrinted.Left = 0F;
            this.Header_ReportDatePrinted.Name = "Header_ReportDatePrinted";
            this.Header_ReportDatePrinted.Style = "";
            this.Header_ReportDatePrinted.Text = "Date printed";
            this.Header_ReportDatePrinted.Top = 0.469F;
            this.Header_ReportDatePrinted.Width = 2.458F;
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtCustomerNo,
            this.txtName,
            this.txtCash,
            this.txtCard,
            this.txtBank,
            this.txtPost,
            this.txtLoss,
            this.txtFinancial,
            this.txtTechnical,
            this.txtSales,
            this.txtMVA1,
            this.txtMVA2,
            this.txtInsurance,
            this.txtDate,
            this.txtCCard});
            this.detail.Height = 0.209F;
            this.detail.Name = "detail";
            this.detail.BeforePrint += new System.EventHandler(this.detail_BeforePrint);
            // 
            // txtCustomerNo
            // 
            this.txtCustomerNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNo.DataField = "CustomerNo";
            this.txtCustomerNo.Height = 0.2F;
            this.txtCustomerNo.Left = 0.9F;
            this.txtCustomerNo.Name = "txtCustomerNo";
            this.txtCustomerNo.Style = "text-align: left; vertical-align: top";
            this.txtCustomerNo.Text = null;
            this.txtCustomerNo.Top = 0F;
            this.txtCustomerNo.Width = 0.6F;
            // 
            // txtName
            // 
            this.txtName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtName.DataField = "DisplayedName";
            this.txtName.Height = 0.2F;
            this.txtName.Left = 1.6F;
            this.txtName.Name = "txtName";
            this.txtName.Style = "text-align: left; vertical-align: top";
            this.txtName.Text = null;
            this.txtName.Top = 0F;
            this.txtName.Width = 1.5F;
            // 
            // txtCash
            // 
            this.txtCash.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCash.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCash.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCash.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCash.CountNullValues = true;
            this.txtCash.DataField = "Cash";
            this.txtCash.Height = 0.2F;
            this.txtCash.Left = 3.2F;
            this.txtCash.Name = "txtCash";
            this.txtCash.Style = "text-align: right; vertical-align: top";
            this.txtCash.Text = null;
            this.txtCash.Top = 0F;
            this.txtCash.Width = 1F;
            // 
            // txtCard
            // 
            this.txtCard.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCard.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCard.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCard.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCard.DataField = "Card";
            this.txtCard.Height = 0.2F;
            this.txtCard.Left = 4.2F;
            this.txtCard.Name = "txtCard";
            this.txtCard.Style = "margin-bottom: 0pt; text-align: right; vertical-align: top";
            this.txtCard.Text = null;
            this.txtCard.Top = 0F;
            this.txtCard.Width = 1F;
            // 
            // txtBank
            // 
            this.txtBank.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBank.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBank.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBank.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBank.DataField = "Bank";
            this.txtBank.Height = 0.2F;
            this.txtBank.Left = 5.2F;
            this.txtBank.Name = "txtBank";
            this.txtBank.Style = "margin-bottom: 0pt; text-align: right; vertical-align: top";
            this.txtBank.Text = null;
            this.txtBank.Top = 0F;
            this.txtBank.Width = 1F;
            // 
            // txtPost
            // 
            this.txtPost.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPost.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPost.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPost.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPost.DataField = "Post";
            this.txtPost.Height = 0.2F;
            this.txtPost.Left = 6.2F;
            this.txtPost.Name = "txtPost";
            this.txtPost.Style = "text-align: right; vertical-align: top";
            this.txtPost.Text = null;
            this.txtPost.Top = 0F;
            this.txtPost.Width = 0.6999998F;
            // 
            // txtLoss
            // 
            this.txtLoss.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLoss.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLoss.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLoss.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLoss.DataField = "Loss";
            this.txtLoss.Height = 0.2F;
            this.txtLoss.Left = 6.9F;
            this.txtLoss.Name = "txtLoss";
            this.txtLoss.Style = "text-align: right; vertical-align: top";
            this.txtLoss.Text = null;
            this.txtLoss.Top = 0F;
            this.txtLoss.Width = 0.7000003F;
            // 
            // txtFinancial
            // 
            this.txtFinancial.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancial.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancial.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancial.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancial.DataField = "Financial";
            this.txtFinancial.Height = 0.2F;
            this.txtFinancial.Left = 7.6F;
            this.txtFinancial.Name = "txtFinancial";
            this.txtFinancial.Style = "text-align: right; vertical-align: top";
            this.txtFinancial.Text = null;
            this.txtFinancial.Top = 0F;
            this.txtFinancial.Width = 0.7F;
            // 
            // txtTechnical
            // 
            this.txtTechnical.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnical.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnical.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnical.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnical.DataField = "Technical";
            this.txtTechnical.Height = 0.2F;
            this.txtTechnical.Left = 8.300001F;
            this.txtTechnical.Name = "txtTechnical";
            this.txtTechnical.Style = "text-align: right; vertical-align: top";
            this.txtTechnical.Text = null;
            this.txtTechnical.Top = 0F;
            this.txtTechnical.Width = 0.7F;
            // 
            // txtSales
            // 
            this.txtSales.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSales.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSales.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSales.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSales.DataField = "Sale";
            this.txtSales.Height = 0.2F;
            this.txtSales.Left = 9F;
            this.txtSales.Name = "txtSales";
            this.txtSales.Style = "text-align: right; vertical-align: top";
            this.txtSales.Text = null;
            this.txtSales.Top = 0F;
            this.txtSales.Width = 0.6999998F;
            // 
            // txtMVA1
            // 
            this.txtMVA1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA1.DataField = "MVA1";
            this.txtMVA1.Height = 0.2F;
            this.txtMVA1.Left = 9.700001F;
            this.txtMVA1.Name = "txtMVA1";
            this.txtMVA1.Style = "text-align: right; vertical-align: top; white-space: nowrap";
            this.txtMVA1.Text = null;
            this.txtMVA1.Top = 0F;
            this.txtMVA1.Width = 0.6F;
            // 
            // txtMVA2
            // 
            this.txtMVA2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA2.DataField = "MVA2";
            this.txtMVA2.Height = 0.2F;
            this.txtMVA2.Left = 10.2F;
            this.txtMVA2.Name = "txtMVA2";
            this.txtMVA2.Style = "text-align: right; vertical-align: top; white-space: nowrap";
            this.txtMVA2.Text = null;
            this.txtMVA2.Top = 0F;
            this.txtMVA2.Width = 0.7F;
            // 
            // txtInsurance
            // 
            this.txtInsurance.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtInsurance.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtInsurance.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtInsurance.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtInsurance.DataField = "Insurance";
            this.txtInsurance.Height = 0.2F;
            this.txtInsurance.Left = 10.7F;
            this.txtInsurance.Name = "txtInsurance";
            this.txtInsurance.Style = "text-align: right; vertical-align: top";
            this.txtInsurance.Text = null;
            this.txtInsurance.Top = 0F;
            this.txtInsurance.Width = 0.8999996F;
            // 
            // txtDate
            // 
            this.txtDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDate.DataField = "Date";
            this.txtDate.Height = 0.2F;
            this.txtDate.Left = 0F;
            this.txtDate.Name = "txtDate";
            this.txtDate.Style = "text-align: left; vertical-align: top";
            this.txtDate.Text = null;
            this.txtDate.Top = 0F;
            this.txtDate.Width = 0.9F;
            // 
            // txtCCard
            // 
            this.txtCCard.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCCard.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCCard.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCCard.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCCard.DataField = "CCard";
            this.txtCCard.Height = 0.2F;
            this.txtCCard.Left = 11.6F;
            this.txtCCard.Name = "txtCCard";
            this.txtCCard.Style = "margin-bottom: 0pt; text-align: right; vertical-align: top";
            this.txtCCard.Text = null;
            this.txtCCard.Top = 0F;
            this.txtCCard.Width = 1F;
            // 
            // reportHeader1
            // 
            this.reportHeader1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.Header_ReportName,
            this.Header_ReportDatePrinted,
            this.Header_ReportSelection,
            this.lblName,
            this.lblCustomerNumber,
            this.lblCash,
            this.lblCard,
            this.lblBank,
            this.lblPost,
            this.lblLoss,
            this.lblFinancial,
            this.lblTechnical,
            this.lblSales,
            this.lblMVA1,
            this.lblMVA2,
            this.lblInsurance,
            this.lblDate,
            this.Header_ReportEmployee,
            this.lblCCard});
            this.reportHeader1.Height = 1.309F;
            this.reportHeader1.Name = "reportHeader1";
            // 
            // lblName
            // 
            this.lblName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblName.Height = 0.3F;
            this.lblName.HyperLink = null;
            this.lblName.Left = 1.6F;
            this.lblName.Name = "lblName";
            this.lblName.Style = "background-color: LightGrey";
            this.lblName.Text = "Name";
            this.lblName.Top = 1F;
            this.lblName.Width = 1.5F;
            // 
            // lblCustomerNumber
            // 
            this.lblCustomerNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNumber.Height = 0.3F;
            this.lblCustomerNumber.HyperLink = null;
            this.lblCustomerNumber.Left = 0.9F;
            this.lblCustomerNumber.Name = "lblCustomerNumber";
            this.lblCustomerNumber.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblCustomerNumber.Text = "Nr.";
            this.lblCustomerNumber.Top = 1F;
            this.lblCustomerNumber.Width = 0.6F;
            // 
            // lblCash
            // 
            this.lblCash.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCash.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCash.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCash.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCash.Height = 0.3F;
            this.lblCash.HyperLink = null;
            this.lblCash.Left = 3.2F;
            this.lblCash.Name = "lblCash";
            this.lblCash.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblCash.Text = "Cash";
            this.lblCash.Top = 1F;
            this.lblCash.Width = 1F;
            // 
            // lblCard
            // 
            this.lblCard.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCard.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCard.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCard.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCard.Height = 0.3F;
            this.lblCard.HyperLink = null;
            this.lblCard.Left = 4.2F;
            this.lblCard.Name = "lblCard";
            this.lblCard.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblCard.Text = "Card";
            this.lblCard.Top = 1F;
            this.lblCard.Width = 1F;
            // 
            // lblBank
            // 
            this.lblBank.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBank.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBank.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBank.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBank.Height = 0.3F;
            this.lblBank.HyperLink = null;
            this.lblBank.Left = 5.2F;
            this.lblBank.Name = "lblBank";
            this.lblBank.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblBank.Text = "Bank";
            this.lblBank.Top = 1F;
            this.lblBank.Width = 1F;
            // 
            // lblPost
            // 
            this.lblPost.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPost.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPost.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPost.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPost.Height = 0.3F;
            this.lblPost.HyperLink = null;
            this.lblPost.Left = 6.2F;
            this.lblPost.Name = "lblPost";
            this.lblPost.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblPost.Text = "Post";
            this.lblPost.Top = 1F;
            this.lblPost.Width = 0.6999998F;
            // 
            // lblLoss
            // 
            this.lblLoss.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLoss.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLoss.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLoss.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLoss.Height = 0.3F;
            this.lblLoss.HyperLink = null;
            this.lblLoss.Left = 6.9F;
            this.lblLoss.Name = "lblLoss";
            this.lblLoss.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblLoss.Text = "Loss";
            this.lblLoss.Top = 1F;
            this.lblLoss.Width = 0.7000003F;
            // 
            // lblFinancial
            // 
            this.lblFinancial.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFinancial.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFinancial.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFinancial.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFinancial.Height = 0.3F;
            this.lblFinancial.HyperLink = null;
            this.lblFinancial.Left = 7.6F;
            this.lblFinancial.Name = "lblFinancial";
            this.lblFinancial.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblFinancial.Text = "Financial";
            this.lblFinancial.Top = 1F;
            this.lblFinancial.Width = 0.7F;
            // 
            // lblTechnical
            // 
            this.lblTechnical.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnical.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnical.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnical.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTechnical.Height = 0.3F;
            this.lblTechnical.HyperLink = null;
            this.lblTechnical.Left = 8.300001F;
            this.lblTechnical.Name = "lblTechnical";
            this.lblTechnical.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblTechnical.Text = "Technical";
            this.lblTechnical.Top = 1F;
            this.lblTechnical.Width = 0.7F;
            // 
            // lblSales
            // 
            this.lblSales.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSales.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSales.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSales.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSales.Height = 0.3F;
            this.lblSales.HyperLink = null;
            this.lblSales.Left = 9F;
            this.lblSales.Name = "lblSales";
            this.lblSales.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblSales.Text = "Sale";
            this.lblSales.Top = 1F;
            this.lblSales.Width = 0.7F;
            // 
            // lblMVA1
            // 
            this.lblMVA1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMVA1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMVA1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMVA1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMVA1.Height = 0.3F;
            this.lblMVA1.HyperLink = null;
            this.lblMVA1.Left = 9.700001F;
            this.lblMVA1.Name = "lblMVA1";
            this.lblMVA1.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblMVA1.Text = "MVA1";
            this.lblMVA1.Top = 1F;
            this.lblMVA1.Width = 0.6F;
            // 
            // lblMVA2
            // 
            this.lblMVA2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMVA2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMVA2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMVA2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMVA2.Height = 0.3F;
            this.lblMVA2.HyperLink = null;
            this.lblMVA2.Left = 10.2F;
            this.lblMVA2.Name = "lblMVA2";
            this.lblMVA2.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblMVA2.Text = "MVA2";
            this.lblMVA2.Top = 1F;
            this.lblMVA2.Width = 0.7F;
            // 
            // lblInsurance
            // 
            this.lblInsurance.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblInsurance.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblInsurance.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblInsurance.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblInsurance.Height = 0.3F;
            this.lblInsurance.HyperLink = null;
            this.lblInsurance.Left = 10.7F;
            this.lblInsurance.Name = "lblInsurance";
            this.lblInsurance.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblInsurance.Text = "Insurance";
            this.lblInsurance.Top = 1F;
            this.lblInsurance.Width = 0.9F;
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
            this.lblDate.Top = 1F;
            this.lblDate.Width = 0.9F;
            // 
            // Header_ReportEmployee
            // 
            this.Header_ReportEmployee.Height = 0.25F;
            this.Header_ReportEmployee.HyperLink = null;
            this.Header_ReportEmployee.Left = 5.7F;
            this.Header_ReportEmployee.Name = "Header_ReportEmployee";
            this.Header_ReportEmployee.Style = "text-align: right; vertical-align: top";
            this.Header_ReportEmployee.Text = "Employee";
            this.Header_ReportEmployee.Top = 0.469F;
            this.Header_ReportEmployee.Width = 4.802001F;
            // 
            // lblCCard
            // 
            this.lblCCard.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCCard.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCCard.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCCard.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCCard.Height = 0.3F;
            this.lblCCard.HyperLink = null;
            this.lblCCard.Left = 11.6F;
            this.lblCCard.Name = "lblCCard";
            this.lblCCard.Style = "background-color: LightGrey; font-size: 8pt";
            this.lblCCard.Text = "CreditCard";
            this.lblCCard.Top = 1F;
            this.lblCCard.Width = 1F;
            // 
            // reportFooter1
            // 
            this.reportFooter1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtCustomerNumberSum,
            this.txtDateSum,
            this.txtNameSum,
            this.txtCashSum,
            this.txtCardSum,
            this.txtBankSum,
            this.txtPostSum,
            this.txtLossSum,
            this.txtFinancialSum,
            this.txtTechnicalSum,
            this.txtSalesSum,
            this.txtMVA1Sum,
            this.txtMVA2Sum,
            this.txtInsuranceSum,
            this.txtCCardSum});
            this.reportFooter1.Height = 0.28125F;
            this.reportFooter1.Name = "reportFooter1";
            // 
            // txtCustomerNumberSum
            // 
            this.txtCustomerNumberSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNumberSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNumberSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNumberSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNumberSum.Height = 0.2F;
            this.txtCustomerNumberSum.Left = 0.9F;
            this.txtCustomerNumberSum.Name = "txtCustomerNumberSum";
            this.txtCustomerNumberSum.Style = "background-color: Yellow; text-align: left";
            this.txtCustomerNumberSum.Text = null;
            this.txtCustomerNumberSum.Top = 0F;
            this.txtCustomerNumberSum.Width = 0.6F;
            // 
            // txtDateSum
            // 
            this.txtDateSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDateSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDateSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDateSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDateSum.Height = 0.2F;
            this.txtDateSum.Left = 0F;
            this.txtDateSum.Name = "txtDateSum";
            this.txtDateSum.Style = "background-color: Yellow; text-align: left";
            this.txtDateSum.Text = null;
            this.txtDateSum.Top = 0F;
            this.txtDateSum.Width = 0.9F;
            // 
            // txtNameSum
            // 
            this.txtNameSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNameSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNameSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNameSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNameSum.Height = 0.2F;
            this.txtNameSum.Left = 1.6F;
            this.txtNameSum.Name = "txtNameSum";
            this.txtNameSum.Style = "background-color: Yellow; text-align: left";
            this.txtNameSum.Text = null;
            this.txtNameSum.Top = 0F;
            this.txtNameSum.Width = 1.5F;
            // 
            // txtCashSum
            // 
            this.txtCashSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCashSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCashSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCashSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCashSum.Height = 0.2F;
            this.txtCashSum.Left = 3.200001F;
            this.txtCashSum.Name = "txtCashSum";
            this.txtCashSum.Style = "background-color: Yellow; text-align: right";
            this.txtCashSum.Text = null;
            this.txtCashSum.Top = 0F;
            this.txtCashSum.Width = 1F;
            // 
            // txtCardSum
            // 
            this.txtCardSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCardSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCardSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCardSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCardSum.Height = 0.2F;
            this.txtCardSum.Left = 4.2F;
            this.txtCardSum.Name = "txtCardSum";
            this.txtCardSum.Style = "background-color: Yellow; text-align: right";
            this.txtCardSum.Text = null;
            this.txtCardSum.Top = 0F;
            this.txtCardSum.Width = 1F;
            // 
            // txtBankSum
            // 
            this.txtBankSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBankSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBankSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBankSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBankSum.Height = 0.2F;
            this.txtBankSum.Left = 5.2F;
            this.txtBankSum.Name = "txtBankSum";
            this.txtBankSum.Style = "background-color: Yellow; text-align: right";
            this.txtBankSum.Text = null;
            this.txtBankSum.Top = 0F;
            this.txtBankSum.Width = 1F;
            // 
            // txtPostSum
            // 
            this.txtPostSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPostSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPostSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPostSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPostSum.Height = 0.2F;
            this.txtPostSum.Left = 6.2F;
            this.txtPostSum.Name = "txtPostSum";
            this.txtPostSum.Style = "background-color: Yellow; text-align: right";
            this.txtPostSum.Text = null;
            this.txtPostSum.Top = 0F;
            this.txtPostSum.Width = 0.6999998F;
            // 
            // txtLossSum
            // 
            this.txtLossSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLossSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLossSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLossSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLossSum.Height = 0.2F;
            this.txtLossSum.Left = 6.9F;
            this.txtLossSum.Name = "txtLossSum";
            this.txtLossSum.Style = "background-color: Yellow; text-align: right";
            this.txtLossSum.Text = null;
            this.txtLossSum.Top = 0F;
            this.txtLossSum.Width = 0.7000003F;
            // 
            // txtFinancialSum
            // 
            this.txtFinancialSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancialSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancialSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancialSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFinancialSum.Height = 0.2F;
            this.txtFinancialSum.Left = 7.6F;
            this.txtFinancialSum.Name = "txtFinancialSum";
            this.txtFinancialSum.Style = "background-color: Yellow; text-align: right";
            this.txtFinancialSum.Text = null;
            this.txtFinancialSum.Top = 0F;
            this.txtFinancialSum.Width = 0.6999998F;
            // 
            // txtTechnicalSum
            // 
            this.txtTechnicalSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTechnicalSum.Height = 0.2F;
            this.txtTechnicalSum.Left = 8.300001F;
            this.txtTechnicalSum.Name = "txtTechnicalSum";
            this.txtTechnicalSum.Style = "background-color: Yellow; text-align: right; white-space: nowrap";
            this.txtTechnicalSum.Text = null;
            this.txtTechnicalSum.Top = 0F;
            this.txtTechnicalSum.Width = 0.7F;
            // 
            // txtSalesSum
            // 
            this.txtSalesSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSalesSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSalesSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSalesSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSalesSum.Height = 0.2F;
            this.txtSalesSum.Left = 9F;
            this.txtSalesSum.Name = "txtSalesSum";
            this.txtSalesSum.Style = "background-color: Yellow; text-align: right";
            this.txtSalesSum.Text = null;
            this.txtSalesSum.Top = 0F;
            this.txtSalesSum.Width = 0.6999998F;
            // 
            // txtMVA1Sum
            // 
            this.txtMVA1Sum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA1Sum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA1Sum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA1Sum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA1Sum.Height = 0.2F;
            this.txtMVA1Sum.Left = 9.700001F;
            this.txtMVA1Sum.Name = "txtMVA1Sum";
            this.txtMVA1Sum.Style = "background-color: Yellow; text-align: right; white-space: nowrap";
            this.txtMVA1Sum.Text = null;
            this.txtMVA1Sum.Top = 0F;
            this.txtMVA1Sum.Width = 0.6F;
            // 
            // txtMVA2Sum
            // 
            this.txtMVA2Sum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA2Sum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA2Sum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA2Sum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMVA2Sum.Height = 0.2F;
            this.txtMVA2Sum.Left = 10.2F;
            this.txtMVA2Sum.Name = "txtMVA2Sum";
            this.txtMVA2Sum.Style = "background-color: Yellow; text-align: right; white-space: nowrap";
            this.txtMVA2Sum.Text = null;
            this.txtMVA2Sum.Top = 0F;
            this.txtMVA2Sum.Width = 0.7F;
            // 
            // txtInsuranceSum
            // 
            this.txtInsuranceSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtInsuranceSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtInsuranceSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtInsuranceSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtInsuranceSum.Height = 0.2F;
            this.txtInsuranceSum.Left = 10.7F;
            this.txtInsuranceSum.Name = "txtInsuranceSum";
            this.txtInsuranceSum.Style = "background-color: Yellow; text-align: right";
            this.txtInsuranceSum.Text = null;
            this.txtInsuranceSum.Top = 0F;
            this.txtInsuranceSum.Width = 0.8999996F;
            // 
            // txtCCardSum
            // 
            this.txtCCardSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCCardSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCCardSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCCardSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCCardSum.Height = 0.2F;
            this.txtCCardSum.Left = 11.6F;
            this.txtCCardSum.Name = "txtCCardSum";
            this.txtCCardSum.Style = "background-color: Yellow; text-align: right";
            this.txtCCardSum.Text = null;
            this.txtCCardSum.Top = 0F;
            this.txtCCardSum.Width = 1F;
            // 
            // rptPaymentViewPrivate
            // 
            this.MasterReport = false;
            this.PageSettings.PaperHeight = 11F;
            this.PageSettings.PaperWidth = 8.5F;
            this.PrintWidth = 13.34792F;
            this.Sections.Add(this.reportHeader1);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.reportFooter1);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportSelection)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportDatePrinted)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCash)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCard)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBank)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLoss)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFinancial)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnical)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSales)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMVA1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMVA2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtInsurance)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCCard)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCash)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCard)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBank)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLoss)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFinancial)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTechnical)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSales)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMVA1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMVA2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblInsurance)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Header_ReportEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCCard)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerNumberSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDateSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNameSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCashSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCardSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBankSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPostSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLossSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFinancialSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTechnicalSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSalesSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMVA1Sum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMVA2Sum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtInsuranceSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCCardSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }

        #endregion
        /// <summary>
        /// Starts as a separate text box that belongs to no section. Once detail_BeforePrint has
        /// reached txtCustomerNo, it refers to that box.
        /// </summary>
        private DataDynamics.ActiveReports.TextBox no = new DataDynamics.ActiveReports.TextBox();
        private DataDynamics.ActiveReports.TextBox txtCustomerNo;
        private DataDynamics.ActiveReports.TextBox txtName;
        private DataDynamics.ActiveReports.ReportHeader reportHeader1;
        private DataDynamics.ActiveReports.Label lblName;
        private DataDynamics.ActiveReports.Label lblCustomerNumber;
        private DataDynamics.ActiveReports.Label lblCash;
        private DataDynamics.ActiveReports.Label lblCard;
        private DataDynamics.ActiveReports.ReportFooter reportFooter1;
        private DataDynamics.ActiveReports.Label lblBank;
        private DataDynamics.ActiveReports.Label lblPost;
        private DataDynamics.ActiveReports.Label lblLoss;
        private DataDynamics.ActiveReports.Label lblFinancial;
        private DataDynamics.ActiveReports.Label lblTechnical;
        private DataDynamics.ActiveReports.Label lblSales;
        private DataDynamics.ActiveReports.Label lblMVA1;
        private DataDynamics.ActiveReports.Label lblMVA2;
        private DataDynamics.ActiveReports.Label lblInsurance;
        private DataDynamics.ActiveReports.TextBox txtCash;
        private DataDynamics.ActiveReports.TextBox txtCard;
        private DataDynamics.ActiveReports.TextBox txtBank;
        private DataDynamics.ActiveReports.TextBox txtPost;
        private DataDynamics.ActiveReports.TextBox txtLoss;
        private DataDynamics.ActiveReports.TextBox txtFinancial;
        private DataDynamics.ActiveReports.TextBox txtTechnical;
        private DataDynamics.ActiveReports.TextBox txtSales;
        private DataDynamics.ActiveReports.TextBox txtMVA1;
        private DataDynamics.ActiveReports.TextBox txtMVA2;
        private DataDynamics.ActiveReports.TextBox txtInsurance;
        private DataDynamics.ActiveReports.Label lblDate;
        private DataDynamics.ActiveReports.TextBox txtDate;
        private DataDynamics.ActiveReports.TextBox txtCustomerNumberSum;
        private DataDynamics.ActiveReports.TextBox txtDateSum;
        private DataDynamics.ActiveReports.TextBox txtNameSum;
        private DataDynamics.ActiveReports.TextBox txtCashSum;
        private DataDynamics.ActiveReports.TextBox txtCardSum;
        private DataDynamics.ActiveReports.TextBox txtBankSum;
        private DataDynamics.ActiveReports.TextBox txtPostSum;
        private DataDynamics.ActiveReports.TextBox txtLossSum;
        private DataDynamics.ActiveReports.TextBox txtFinancialSum;
        private DataDynamics.ActiveReports.TextBox txtTechnicalSum;
        private DataDynamics.ActiveReports.TextBox txtSalesSum;
        private DataDynamics.ActiveReports.TextBox txtMVA1Sum;
        private DataDynamics.ActiveReports.TextBox txtMVA2Sum;
        private DataDynamics.ActiveReports.TextBox txtInsuranceSum;
        public DataDynamics.ActiveReports.Label Header_ReportEmployee;
        private DataDynamics.ActiveReports.TextBox txtCCard;
        private DataDynamics.ActiveReports.Label lblCCard;
        private DataDynamics.ActiveReports.TextBox txtCCardSum;
    }
}
