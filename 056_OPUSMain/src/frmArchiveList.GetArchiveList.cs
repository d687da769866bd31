/*
 * Builds and works with the patient search result behind the archive list form: it fills the grid,
 * adds footer totals, copies rows to a DataTable, the clipboard or a new Access file, and sets
 * filter control visibility from the selected actor and licensed modules. GetArchiveList fills
 * _dsSearchResult through GetSearchResult, and CreateAccessDatabase and the recall reminder menu
 * later read its "Patient" table, so a search must run before those have data. ShowModules,
 * ShowDental and ShowDentalOrtho each cast cboActor.SelectedItem to CboItemOpus, so an actor must
 * be selected first. Helpers also turn an oral health range selection into a SQL condition and
 * derive a health group from a stored value and the patient's age.
 */
using System;
using System.ComponentModel;
using System.Text;
using System.Windows.Forms;
using System.Data;
using System.Data.OleDb;
using System.IO;
using Rallavik.DentalInfoIntegration.Server;
using System.Drawing;
using Infragistics.Win.UltraWinGrid;
using Rallavik.AutoReader;
using System.Linq;
using Rallavik.UI.Wpf;
using log4net;
using ADOX;

using OPUS;
using OPUS.Global;
using OPUS.BusinessLogic;
using OPUS.UI.Main;
using OPUS.UI.General;
using OPUS.General;
using OPUS.UI.Dental;
using OPUS.UI.Scheduler;
using Rallavik.SFM;
using OPUS.PayTerminals;
using OpusActors = OPUS.Data.Main.ActorType;

namespace OPUS.Main
{
    public partial class frmArchiveList : frmBase
    {
        /// <summary>
        /// Copies only the visible columns of the grid's root band, with every row, into a new
        /// DataTable named strTableName, using header captions as column names. It returns null for
        /// a null grid, so callers must check before using the table.
        /// </summary>
        private DataTable GetDatainUltraGrid(UltraGrid inGrid, string strTableName)
        {
            DataTable dtTemp = new DataTable();
            if (inGrid == null)
            {
                return null;
            }

            // Hidden columns are skipped here and again in the cell loop, so both loops see the
            // same set of captions.
            foreach (UltraGridColumn column in inGrid.Rows.Band.Columns)
            {
                if (!column.Hidden)
                {
                    DataColumn dc = new DataColumn();
                    dc.ColumnName = column.Header.Caption;
                    // Boolean columns become text so the cell loop can store "" or "X" instead of
                    // False/True.
                    dc.DataType = column.DataType == typeof(bool) ? typeof(string) : column.DataType;
                    // Values are written into each new row before Rows.Add, and the finished copy
                    // is meant only for reading.
                    dc.ReadOnly = true;
                    dtTemp.Columns.Add(dc);
                }
            }

            // Each row is built cell by cell and looked up by caption, so the DataTable's column
            // order follows the band's columns and not the cell order.
            foreach (UltraGridRow row in inGrid.Rows)
            {
                DataRow dr = dtTemp.NewRow();
                foreach (UltraGridCell cell in row.Cells)
                {
                    if (!cell.Column.Hidden)
                    {
                        // The raw value is written first so non-boolean cells keep their type;
                        // boolean text is then overwritten below, which only fits because boolean
                        // grid columns are copied as text columns.
                        dr[cell.Column.Header.Caption] = cell.Value;

                        // A null value stays as written; otherwise, for example, a checked box
                        // becomes "X" and an unchecked one an empty string in the export.
                        if (cell.Value != null)
                        {
                            if (cell.Value.ToString() == "False")
                            {
                                dr[cell.Column.Header.Caption] = "";
                            }
                            else if (cell.Value.ToString() == "True")
                            {
                                dr[cell.Column.Header.Caption] = "X";
                            }
                        }
                    }
                }
                dtTemp.Rows.Add(dr);
            }
            // The table name is set last, after all rows, so callers can find it by strTableName
            // in a DataSet.
            dtTemp.TableName = strTableName;
            return dtTemp;
        }
        
        /// <summary>
        /// Turns the chosen oral health range into the tail of a SQL condition, such as OneThree
        /// giving " IN (1, 2, 3)". Ranges are inclusive, so TwoFour covers 2, 3 and 4. None, and
        /// any value with no case, leave the list empty.
        /// </summary>
        private string GetOralHealthCPTG(OpusOralHealthCPTG intVal)
        {
            string strRet = "";
            switch (intVal)
            {
                case OpusOralHealthCPTG.None:
                    strRet = "";
                    break;

                // All and ZeroFour give the same full range 0 to 4.
                case OpusOralHealthCPTG.All:
                case OpusOralHealthCPTG.ZeroFour:
                    strRet = "0, 1, 2, 3, 4";
                    break;

                case OpusOralHealthCPTG.Four:
                    strRet = "4";
                    break;

                case OpusOralHealthCPTG.One:
                    strRet = "1";
                    break;

                case OpusOralHealthCPTG.OneFour:
                    strRet = "1, 2, 3, 4";
                    break;

                case OpusOralHealthCPTG.OneThree:
                    strRet = "1, 2, 3";
                    break;

                case OpusOralHealthCPTG.OneTwo:
                    strRet = "1, 2";
                    break;

                case OpusOralHealthCPTG.Three:
                    strRet = "3";
                    break;

                case OpusOralHealthCPTG.ThreeFour:
                    strRet = "3, 4";
                    break;

                case OpusOralHealthCPTG.Two:
                    strRet = "2";
                    break;

                case OpusOralHealthCPTG.TwoFour:
                    strRet = "2, 3, 4";
                    break;

                case OpusOralHealthCPTG.TwoThree:
                    strRet = "2, 3";
                    break;

                case OpusOralHealthCPTG.Zero:
                    strRet = "0";
                    break;

                case OpusOralHealthCPTG.ZeroOne:
                    strRet = "0, 1";
                    break;

                case OpusOralHealthCPTG.ZeroThree:
                    strRet = "0, 1, 2, 3";
                    break;

                case OpusOralHealthCPTG.ZeroTwo:
                    strRet = "0, 1, 2";
                    break;
            }

            // An empty list becomes " IS NULL ", so None matches rows with no value rather than no
            // rows at all.
            if (string.IsNullOrEmpty(strRet))
            {
                strRet = " IS NULL ";
            }
            else
            {
                strRet = " IN (" + strRet + ")";
            }

            return strRet;
        }

        private void gridList_KeyDown(object sender, KeyEventArgs e)
        {
        }

        /// <summary>
        /// Puts the selected rows on the clipboard as tab-separated text, one line per row, using
        /// each cell's displayed Text rather than its raw Value.
        /// </summary>
        private void CopyToClipBoard()
        {
            //Copy result to the clipboard.
            StringBuilder strSelectedRows = new StringBuilder();

            if (gridList.Selected.Rows.Count > 0)
            {
                foreach (UltraGridRow dr in gridList.Selected.Rows)
                {
                    foreach (UltraGridCell cell in dr.Cells)
                    {
                        if (!cell.Column.Hidden)
                        {
                            // Every visible cell adds a trailing tab, and a null cell adds only
                            // the tab, so columns stay aligned when pasted into a spreadsheet.
                            if (cell.Value == null)
                                strSelectedRows.Append("\t");
                            else
                                strSelectedRows.Append(cell.Text.ToString() + "\t");
                        }
                    }
                    strSelectedRows.Append(Environment.NewLine);
                }

                // With no rows selected this is never reached and the clipboard keeps its old
                // contents.
                Clipboard.SetDataObject(strSelectedRows.ToString());
            }
        }
    
        /// <summary>
        /// Sets which filter controls are shown for the selected actor. For dentists it shows the
        /// school and relative checkboxes, expands the left panel and calls ReplaceControls. For
        /// other actors it hides the relative checkbox, puts the active-specialist checkbox in its
        /// place and checks it, and collapses the left panel.
        /// </summary>
        protected internal void ShowModules()
        {
            if (((CboItemOpus)cboActor.SelectedItem).ID == (int)OpusActors.Dentist)
            {
                chkSchool.Visible = true;
            }
            else
            {
                chkSchool.Visible = false;
            }

            this.ShowDental();
            this.ShowDentalOrtho();

            this.ShowScheduler();
            // The unsigned filter is shown for every actor, after the module-dependent controls
            // are set.
            chkUnsigned.Visible = true;

            {
                if (((CboItemOpus)cboActor.SelectedItem).ID == (int)OpusActors.Dentist)
                {
                    chkRelative.Visible = true;
                    chkActiveSpecDentist.Visible = false;
                    chkActiveSpecDentist.Checked = false;

                    splitContainer1.Panel1Collapsed = false;
                    ReplaceControls();
                }
                else
                {
                    chkRelative.Visible = false;
                    chkActiveSpecDentist.Visible = true;
                    chkActiveSpecDentist.Checked = true;
                    // The active-specialist checkbox takes the hidden relative checkbox's
                    // position, so the two share one slot in the layout.
                    chkActiveSpecDentist.Left = chkRelative.Left;
                    chkActiveSpecDentist.Top = chkRelative.Top;

                    splitContainer1.Panel1Collapsed = true;
                }
            }
        }

        private void gridList_SelectionDrag(object sender, CancelEventArgs e)
        {
        }

        private void gridList_QueryContinueDrag(object sender, QueryContinueDragEventArgs e)
        {
        }

        /// <summary>
        /// Creates a new Jet database file at path with a Customer table of four text columns, then
        /// inserts one record per row of the Patient search result. It shows a wait cursor while
        /// working and returns true whenever no exception is thrown.
        /// </summary>
        public bool CreateAccessDatabase(string path)
        {
            this.Cursor = Cursors.WaitCursor;

            ADOX.CatalogClass catalog = new ADOX.CatalogClass();
            catalog.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " + path);

            ADOX.TableClass table = new ADOX.TableClass();
            table.ParentCatalog = catalog;
            
            //create the table to the file as an access database
            table.Name = "Customer";
            // Column widths are 60, 60, 40 and 10 characters. The patient's City value goes into
            // the PostalCodeCity column.
            table.Columns.Append("Name", ADOX.DataTypeEnum.adVarWChar, 60);
            table.Columns.Append("Address", ADOX.DataTypeEnum.adVarWChar, 60);
            table.Columns.Append("PostalCodeCity", ADOX.DataTypeEnum.adVarWChar, 40);
            table.Columns.Append("PostalCode", ADOX.DataTypeEnum.adVarWChar, 10);
            catalog.Tables.Append(table);

            //close access database
            catalog = null;

            //insert records from the dataset to the table
            OleDbConnection cn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + path);
            // The command text is set inside the loop. OleDb binds "?" placeholders by position,
            // so the order of the four AddWithValue calls must match the column list in the
            // INSERT.
            OleDbCommand cmd = new OleDbCommand(@"", cn);
            cn.Open();

            string strName = "";
            string strAddress = "";
            string strCity = "";
            string strPostalCode = "";

            // Reads from _dsSearchResult, so a search must have filled the Patient table before
            // this is called.
            for (int i = 0; i < _dsSearchResult.Tables["Patient"].Rows.Count; i++)
            {
                strName = Functions.NotDBNullString(_dsSearchResult.Tables["Patient"].Rows[i]["DisplayedName"]);
                strAddress = Functions.NotDBNullString(_dsSearchResult.Tables["Patient"].Rows[i]["Address1"]);
                strCity = Functions.NotDBNullString(_dsSearchResult.Tables["Patient"].Rows[i]["City"]);
                strPostalCode = Functions.NotDBNullString(_dsSearchResult.Tables["Patient"].Rows[i]["PostalCode"]);

                cmd.CommandText = "INSERT INTO Customer (Name, Address, PostalCodeCity, PostalCode) VALUES (?, ?, ?, ?)";
                // Parameters are cleared for each row so each insert carries exactly four values
                // and none left over from the previous patient.
                cmd.Parameters.Clear();
                cmd.Parameters.AddWithValue("@Name", strName);
                cmd.Parameters.AddWithValue("@Address", strAddress);
                cmd.Parameters.AddWithValue("@PostalCodeCity", strCity);
                cmd.Parameters.AddWithValue("@PostalCode", strPostalCode);
                cmd.ExecuteNonQuery();
            }
            cn = null;

            this.Cursor = Cursors.Default;
            return true;
        }

        /// <summary>
        /// Keeps a stored group only if it starts with "B" or is exactly C1, C2 or E; anything else
        /// is worked out again from age. The healthGroup argument must not be null, because its
        /// Length is read first. For example, "B2" returns "B", and "C1" returns "C1" whatever the
        /// birth date.
        /// </summary>
        public string GetHealthGroup(string healthGroup, DateTime birthDate)
        {
            string strHealthGroup = healthGroup;
            if (healthGroup.Length >= 1 && healthGroup.Substring(0, 1) != "B" && healthGroup != "C1" && healthGroup != "C2" && healthGroup != "E")
            {
                strHealthGroup = "";
            }

            if ((strHealthGroup != ""))
            {
                // Every B subgroup is reduced to plain "B".
                if (strHealthGroup.Substring(0, 1) == "B")
                {
                    strHealthGroup = "B";
                }
                return strHealthGroup;
            }
            else
            {
                // default(DateTime) stands for an unknown birth date. With no birth date, a
                // non-blank group such as "A2" is returned unchanged and a blank one gives "".
                if (birthDate != default(DateTime))
                {
                    DateTime today = DateTime.Today;
                    // Age is the difference of calendar years only and ignores the birthday.
                    // Someone born 31 December is counted a year older from 1 January.
                    int age = today.Year - birthDate.Year;

                    // The original healthGroup is passed on, not the cleared value, so
                    // GetHealthGroupNorway can still see, for example, "A2".
                    return GetHealthGroupNorway(age, healthGroup);
                }
                else if (!string.IsNullOrWhiteSpace(healthGroup))
                {
                    return healthGroup;
                }
            }
            return "";
        }

        /// <summary>
        /// Maps age to a group. When _isNorwayPublicSector is set, a non-empty healthGroup is
        /// returned as it is and only an empty one is derived from age. The public-sector bands are
        /// up to 2 A1, 3 to 18 A2, 19 to 20 D1, 21 to 24 D2, then D3 up to GetMaxAgeD3 and V above
        /// it. For example, age 22 gives D2.
        /// </summary>
        private string GetHealthGroupNorway(int age, string healthGroup)
        {
            if (_isNorwayPublicSector)
            {
                if (!string.IsNullOrEmpty(healthGroup))
                {
                    return healthGroup;
                }
                else
                {
                    // A negative age, as from a future birth year, falls into the first band and
                    // gives A1.
                    if (age <= 2)
                    {
                        return "A1";
                    }
                    else if (age <= 18)
                    {
                        return "A2";
                    }
                    else if (age <= 20)
                    {
                        return "D1";
                    }
                    else if (age <= 24)
                    {
                        return "D2";
                    }
                    else if (age <= GetMaxAgeD3())
                    {
                        return "D3";
                    }
                    return "V";
                }
            }
            else
            {
                // Outside the public sector, stored groups are ignored and ages are up to 2 A1, 3
                // to 18 A2, 19 to 20 D, and F above. For example, age 22 gives F.
                if (age <= 2)
                {
                    return "A1";
                }
                else if (age <= 18)
                {
                    return "A2";
                }
                else if (age <= 20)
                {
                    return "D";
                }

                return "F";
            }
        }

        /// <summary>
        /// Builds one text line for each checked date filter, as "caption:  from - to" with short
        /// dates in the current culture. The retention and active ortho lines show only their end
        /// date. With no filter checked the result is empty.
        /// </summary>
        private string GetHeaderString4()
        {
            string strHeaderString = "";
            if (chkRecallProvider.Checked)
            {
                // This is the first filter, so it assigns instead of appending. Any filter added
                // above it would have to append.
                strHeaderString = chkRecallProvider.Text + ":  " + dtmRecallProvFrom.Value.ToShortDateString() + " - " + dtmRecallProvTo.Value.ToShortDateString() + Environment.NewLine;
            }
            if (chkReg.Checked)
            {
                strHeaderString += chkReg.Text + ":  " + dtmRegFrom.Value.ToShortDateString() + " - " + dtmRegTo.Value.ToShortDateString() + Environment.NewLine;
            }
            if (chkDateOfBirth.Checked)
            {
                strHeaderString += chkDateOfBirth.Text + ":  " + dtmDateOfBirthFrom.Value.ToShortDateString() + " - " + dtmDateOfBirthTo.Value.ToShortDateString() + Environment.NewLine;
            }
            if (chkOralHealth.Checked)
            {
                strHeaderString += chkOralHealth.Text + ":  " + dtmOralHealthFrom.Value.ToShortDateString() + " - " + dtmOralHealthTo.Value.ToShortDateString() + Environment.NewLine;
            }
            if (chkRetention.Checked)
            {
                strHeaderString += chkRetention.Text + ":  " + dtmRetentionTo.Value.ToShortDateString() + Environment.NewLine;
            }

            if (chkActiveOrtho.Checked)
            {
                strHeaderString += chkActiveOrtho.Text + ":  " + dtmActiveOrthoTo.Value.ToShortDateString() + Environment.NewLine;
            }

            if (chkEndedInPeriod.Checked)
            {
                strHeaderString += chkEndedInPeriod.Text + ":  " + dtmEndedInPeriodStart.Value.ToShortDateString() + " - " + dtmEndedInPeriodEnd.Value.ToShortDateString() + Environment.NewLine;
            }

            return strHeaderString;
        }

        /// <summary>
        /// Recursively resets the controls under parent, clearing each control's children before
        /// checking its own type. Checkboxes are unchecked, list boxes emptied, text boxes blanked,
        /// combos set to their first item and date pickers set to today.
        /// </summary>
        protected internal void ClearControls(Control parent)
        {
            foreach (Control c in parent.Controls)
            {
                if (c.HasChildren)
                {
                    ClearControls(c);
                }

                if (c is CheckBox)
                {
                    ((CheckBox)c).Checked = false;
                }
                else if (c is ListBox)
                {
                    ((ListBox)c).Items.Clear();
                }
                else if (c is TextBox)
                {
                    // txtMinutes keeps its text across a reset.
                    if (((TextBox)c).Name != "txtMinutes")
                    {
                        ((TextBox)c).Text = "";
                    }
                }
                else if (c is ComboBox)
                {
                    // The actor, risk, queue, level and county combos keep their selection, and an
                    // empty combo is left alone because index 0 would not exist.
                    if (c.Name != "cboActor" && c.Name != "cboAbRisk" && c.Name != "cboCheckedQueue" && c.Name != "cboCheckedLevel" && c.Name != "cboConnectedCounties")
                    {
                        if (((ComboBox)c).Items.Count > 0)
                        {
                            ((ComboBox)c).SelectedIndex = 0;
                        }
                    }
                }
                else if (c is DateTimePicker)
                {
                    ((DateTimePicker)c).Value = DateTime.Today;
                }
            }
        }

        /// <summary>
        /// Runs a new SMS test on every call and enables the SMS button only when the test reports
        /// OK.
        /// </summary>
        private void SetSMSVisibility()
        {

            if (new SMS().TestSMS() == SMS_State.OK)
            {
                this.cmdSMS.Enabled = true;
            }
            else
            {
                this.cmdSMS.Enabled = false;
            }
            
           
        }

        private void ShowDental()
        {
            bool bShow = false;
            
            // The bitwise AND isolates the Dental bit, so other licensed modules in _appModules do
            // not matter. The actor must also be a dentist.
            if (((int)_appModules & (int)OpusModulesKASTAS.Dental) == (int)OpusModulesKASTAS.Dental && ((CboItemOpus)cboActor.SelectedItem).ID == (int)OpusActors.Dentist)
            {
                bShow = true;
            }

            chkLastExamBW.Visible = bShow;
            chkOralHealth.Visible = bShow;
            dtmOralHealthFrom.Visible = bShow;
            dtmOralHealthTo.Visible = bShow;
            chkCPTG.Visible = bShow;
            chkHealthgroup.Visible = bShow;
        }

        private void ShowDentalOrtho()
        {
            bool bShow = false;

            // Ortho filters also need the active employee to be an orthodontist, besides the
            // Orthodontia module and the dentist actor.
            if (((int)_appModules & (int)OpusModulesKASTAS.Orthodontia) == (int)OpusModulesKASTAS.Orthodontia && ((CboItemOpus)cboActor.SelectedItem).ID == (int)OpusActors.Dentist && OpusGlobal.Instance().ActiveEmployeeHandler.Orthodontist)
            {
                bShow = true;
            }

            chkRetention.Visible = bShow;
            dtmRetentionTo.Visible = bShow;

            chkActiveOrtho.Visible = bShow;
            dtmActiveOrthoTo.Visible = bShow;

            chkOrthoTreat.Visible = bShow;
        }

        // A common function for getting the archive list
        protected internal void GetArchiveList()
        {
            // The order matters: the old result is reset and _loadingData set before the search,
            // and the Patient table is bound before summaries are added to its band.
            PerformanceLogger.Instance.LogPerformance("DB select", "Start", "GetArchiveList");

            // try-catch is just added to get some ok "error message". The system hangs otherwise if there is secondary problem with error-logging
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                ResetResult();
                _loadingData = true;
                _progressBarMaxSet = false;
                progressBar.Value = 0;
                
                GetSearchResult();

                PerformanceLogger.Instance.LogPerformance("Display results", "Start", "GetArchiveList");
                gridList.DataSource = _dsSearchResult.Tables["Patient"];

                UltraGridBand grdBand = gridList.DisplayLayout.Bands[0];
                // More than 36 columns is taken to mean the result carries the examination columns
                // that the summaries below refer to by key. With a narrower result no footer
                // totals are added.
                if (grdBand.Columns.Count > 36)
                {
                    // The format gives grouping separators and shows 0 for zero, so 1234567
                    // appears as "1,234,567" (with the culture's separator).
                    string strDisplay = "{0:###,###,##0}";
                    // The four status columns use the custom TotalsSummary, while the index
                    // columns that follow use a plain Sum. Only the Sum summaries get their column
                    // key as Tag.
                    SummarySettings sumRejected = grdBand.Summaries.Add("Rejected", SummaryType.Custom, new frmArchiveList.TotalsSummary(), grdBand.Columns["Rejected"], SummaryPosition.UseSummaryPositionColumn, null);
                    SummarySettings sumAbsent = grdBand.Summaries.Add("Absent", SummaryType.Custom, new frmArchiveList.TotalsSummary(), grdBand.Columns["Absent"], SummaryPosition.UseSummaryPositionColumn, null);
                    SummarySettings sumExamined = grdBand.Summaries.Add("Examined", SummaryType.Custom, new frmArchiveList.TotalsSummary(), grdBand.Columns["Examined"], SummaryPosition.UseSummaryPositionColumn, null);
                    SummarySettings sumCompleted = grdBand.Summaries.Add("Completed", SummaryType.Custom, new frmArchiveList.TotalsSummary(), grdBand.Columns["Completed"], SummaryPosition.UseSummaryPositionColumn, null);
                    SummarySettings sumOI = grdBand.Summaries.Add(SummaryType.Sum, grdBand.Columns["OI"]);
                    sumOI.Tag = grdBand.Columns["OI"].Key;
                    SummarySettings sumCPITN = grdBand.Summaries.Add(SummaryType.Sum, grdBand.Columns["CPITN"]);
                    sumCPITN.Tag = grdBand.Columns["CPITN"].Key;
                    SummarySettings sumST = grdBand.Summaries.Add(SummaryType.Sum, grdBand.Columns["ST"]);
                    sumST.Tag = grdBand.Columns["ST"].Key;
                    SummarySettings sumDT = grdBand.Summaries.Add(SummaryType.Sum, grdBand.Columns["DT"]);
                    sumDT.Tag = grdBand.Columns["DT"].Key;
                    SummarySettings sumMT = grdBand.Summaries.Add(SummaryType.Sum, grdBand.Columns["MT"]);
                    sumMT.Tag = grdBand.Columns["MT"].Key;
                    SummarySettings sumFT = grdBand.Summaries.Add(SummaryType.Sum, grdBand.Columns["FT"]);
                    sumFT.Tag = grdBand.Columns["FT"].Key;
                    SummarySettings sumDMFT = grdBand.Summaries.Add(SummaryType.Sum, grdBand.Columns["DMFT"]);
                    sumDMFT.Tag = grdBand.Columns["DMFT"].Key;
                    SummarySettings sumDMFST = grdBand.Summaries.Add(SummaryType.Sum, grdBand.Columns["DMFST"]);
                    sumDMFST.Tag = grdBand.Columns["DMFST"].Key;
                    SummarySettings sumBSI = grdBand.Summaries.Add(SummaryType.Sum, grdBand.Columns["BSI"]);
                    sumBSI.Tag = grdBand.Columns["BSI"].Key;
                    

                    sumRejected.DisplayFormat = strDisplay;
                    sumAbsent.DisplayFormat = strDisplay;
                    sumExamined.DisplayFormat = strDisplay;
                    sumCompleted.DisplayFormat = strDisplay;
                    sumOI.DisplayFormat = strDisplay;
                    sumCPITN.DisplayFormat = strDisplay;
                    sumST.DisplayFormat = strDisplay;
                    sumDT.DisplayFormat = strDisplay;
                    sumMT.DisplayFormat = strDisplay;
                    sumFT.DisplayFormat = strDisplay;
                    sumDMFT.DisplayFormat = strDisplay;
                    sumDMFST.DisplayFormat = strDisplay;
                    sumBSI.DisplayFormat = strDisplay;

                    sumRejected.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumAbsent.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumExamined.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumCompleted.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumOI.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumCPITN.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumST.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumDT.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumMT.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumFT.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumDMFT.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumDMFST.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;
                    sumBSI.Appearance.TextHAlign = Infragistics.Win.HAlign.Right;

                    sumRejected.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumAbsent.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumExamined.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumCompleted.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumOI.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumCPITN.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumST.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumDT.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumMT.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumFT.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumDMFT.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumDMFST.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    sumBSI.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;

                    grdBand.SummaryFooterCaption = OPUS.Main.Properties.Resources.frmArchiveList_Print_Total;
                }
                // The loading flag is cleared only after binding and summaries are done.
                _loadingData = false;

                // The unverified-guardian label is shown when GetUnverifiedGuardianPatientIDs
                // returns at least one ID.
                lblUnverifiedGuardians.Visible = GetUnverifiedGuardianPatientIDs().Count > 0;
                
                
                if (chkRecallData.Checked)
                {
                    lblNoOfRecallsCaption.Visible = true;
                    lblNoOfRecall.Visible = true;
                }
                else
                {
                    lblNoOfRecallsCaption.Visible = false;
                    lblNoOfRecall.Visible = false;
                }
                // _initGrid is set only on this successful path.
                _initGrid = true;
                Cursor.Current = Cursors.Default;
            }
            catch (Exception ex)
            {
                // Only an exception whose message is exactly "No patients in dataset" is shown to
                // the user. Any other error is rethrown to the caller.
                if (ex.Message == "No patients in dataset")
                {
                    UserMessage.ShowError(ex.Message + "\nYou need to adjust the timeperiod");
                }
                else
                {
                    throw;
                }
            }
            // The end timing is logged only when no exception escapes the method.
            PerformanceLogger.Instance.LogPerformance("Display results", "End", "GetArchiveList");
        }

        /// <summary>
        /// Asks the user to confirm, showing how many patients are in the current result, then has
        /// a UIScheduler print recall reminders for the whole result set. Any failure goes to
        /// HandleError.
        /// </summary>
        private void mnuRecallReminder_Click(object sender, EventArgs e)
        {
            try
            {
                // With no search run yet, or an empty DataSet, the menu does nothing and shows no
                // message.
                if (_dsSearchResult == null) return;
                if (_dsSearchResult.Tables.Count <= 0) return;

                if (UserMessage.ShowQuestion(string.Format("{0} {1} {2}\n{3}", OPUS.Main.Properties.Resources.frmArchiveList_msgSendRecallReminder,
                    _dsSearchResult.Tables["Patient"].Rows.Count.ToString(), OPUS.Main.Properties.Resources.frmArchiveList_msgSendRecallReminder2, OPUS.Main.Properties.Resources.frmArchiveList_msgSendRecallReminder3)) == DialogResult.Yes)
                {
                    // The whole DataSet is passed, not the selected rows, so reminders cover every
                    // patient in the result.
                    UIScheduler uiScheduler = new UIScheduler(_rectangleClient);
                    uiScheduler.printRecallReminder(_dsSearchResult);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
    }
}
