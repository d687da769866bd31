/*
 * Fills and decorates the archive search grid and drives the actions run on its result: school
 * selection, mailing, SMS, letters, merge-address export and a printed list.
 * gridList_InitializeRow runs once per bound row; while _loadingData is set it updates the shared
 * patient and recall counters and the progress bar. Whichever optional columns are checked (health
 * group, school, patient group, oral health) are filled into each row. The mail, SMS, D-letter,
 * export and print handlers all read _dsSearchResult or the grid, and the printed list reuses the
 * patient and recall counts collected during row initialization.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;

using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main.Properties;
using OPUS.UI.Dental;
using OPUS.UI.General;
using OPUS.UI.General.Reports;
using OPUS.UI.Main;
using OPUS.Original;
using OPUS.General;
using OPUS.UI.Scheduler;
using Resources = OPUS.Main.Properties.Resources;

namespace OPUS.Main
{
    public partial class frmArchiveList : frmBase
    {
        /// <summary>
        /// Opens the school picker through the message broker with multiple selection allowed, then
        /// adds each picked school to lstSchool unless an item with the same ID and district area
        /// is already listed. An empty result list leaves the list and the delete button unchanged.
        /// </summary>
        private void cmdAddSchool_Click(object sender, EventArgs e)
        {
            try
            {
                OPUS.BusinessLogic.EventArg.OpenView.OpenSchoolsEventArgs args = new BusinessLogic.EventArg.OpenView.OpenSchoolsEventArgs();
                args.MultipleSchools = true;
                MessageBroker.Instance().PostMessage(this, args);
                if (args.ResultList.Count == 0)
                {
                    return;
                }
                // The full school table is fetched so that each picked school's Nr can be turned
                // into an item carrying its text and SchoolDistrictArea.
                DataSet dsSchools = OpusGlobal.Instance().MainWebService.GetSchoolsWithMunicipality();
                foreach (DataRow schoolRow in dsSchools.Tables["School"].Rows)
                {
                    foreach (OPUS.BusinessLogic.EventArg.OpenView.SchoolType school in args.ResultList)
                    {
                        // A school is matched on both Nr and ImportedFromPRIVILIX, because the same Nr
                        // can occur once for each source.
                        if (school.Id == (int)schoolRow["Nr"] && school.ImportedFromPRIVILIX == (bool)schoolRow["ImportedFromPRIVILIX"])
                        {
                            // The item's help string holds SchoolDistrictArea, and the duplicate
                            // check below compares it together with the ID.
                            CboItemOpus item = new CboItemOpus((int)schoolRow["Nr"], schoolRow["Tekst"].ToString(), schoolRow["SchoolDistrictArea"].ToString());
                            bool found = false;
                            foreach (CboItemOpus existingItem in lstSchool.Items)
                            {
                                if (existingItem.ID == item.ID && existingItem.IdHelpString == item.IdHelpString)
                                {
                                    found = true;
                                    break;
                                }
                            }
                            if (!found)
                            {
                                lstSchool.Items.Add(item);
                                // Once this school row has been added, the remaining picked
                                // schools are not compared with it.
                                break;
                            }
                        }
                    }
                }
                // The delete button follows the list, so it stays disabled while no school is
                // listed.
                cmdDeleteSchool.Enabled = lstSchool.Items.Count > 0;
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        } // end cmdAddSchool_Click

        /// <summary>
        /// Runs for every row the grid binds. While _loadingData is set it counts patients and
        /// recalls and colours the EmployeeNo and name cells. Then it fills each optional column
        /// whose checkbox is on, and finally steps the progress bar.
        /// </summary>
        private void gridList_InitializeRow(object sender, Infragistics.Win.UltraWinGrid.InitializeRowEventArgs e)
        {
            try
            {
                if (_loadingData)
                {
                    if (!_progressBarMaxSet)
                    {
                        // The maximum is read once per load from the binding's row count, and
                        // _progressBarMaxSet stops it being reset on every later row.
                        progressBar.Maximum = gridList.BindingContext[gridList.DataSource, gridList.DataMember].Count;
                        _progressBarMaxSet = true;
                    }

                    // Antall pasienter...
                    if (_lastActorID != (int)e.Row.Cells["ActorID"].Value)
                    {
                        // A patient is counted only when ActorID differs from the previous row's
                        // ActorID, so the count is right only if rows of the same patient arrive
                        // together. For example, ActorIDs 5, 5, 7, 7 count 2, but 5, 7, 5 counts
                        // 3.
                        _noOfPatients = _noOfPatients + 1;
                    }
                    _lastActorID = (int)e.Row.Cells["ActorID"].Value;
                    lblNoOf.Text = (_noOfPatients).ToString();

                    // Antall innkallinger
                    if (_dsSearchResult.Tables["Patient"].Columns.Contains("RecallGUID") && e.Row.Cells["RecallGUID"].Value != DBNull.Value)
                    {
                        _noOfRecalls = _noOfRecalls + 1;
                    }
                    lblNoOfRecall.Text = (_noOfRecalls).ToString();

                    // Address protection takes precedence: such rows get only that appearance, and
                    // none of the other EmployeeNo colourings below are applied.
                    if (OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(OpusConvertDBNull.NullToByte(e.Row.Cells["AddressProtection"].Value)) == true)
                    {
                        // Blirre på person med addressesperre
                        e.Row.Cells["EmployeeNo"].Appearance = ((UltraGrid)sender).DisplayLayout.Appearances["AddressProtection"];
                    }
                    else
                    {
                        // The three appearances below are assigned in turn, so the last one that
                        // applies wins. A VIP patient who is also locked shows the Locked
                        // appearance.
                        if (OpusGlobal.Instance().ActiveEmployee.EmployeeNo.ToString() == e.Row.Cells["EmployeeNo"].Value.ToString())
                        {
                            // Innlogget behandler, og pasienten har vedkommende som FB
                            e.Row.Cells["EmployeeNo"].Appearance = ((UltraGrid)sender).DisplayLayout.Appearances["AktivBeh"];
                        }


                        if (e.Row.Cells.Exists("Protected") && (bool)e.Row.Cells["Protected"].Value == true)
                        {
                            // VIP pasienter skal vises med spesiell farge rundt pasientnummer
                            e.Row.Cells["EmployeeNo"].Appearance = ((UltraGrid)sender).DisplayLayout.Appearances["VIP"];
                        }

                        bool isLocked = false;
                        if (e.Row.Cells.Exists("Locked"))
                        {
                            // TryParse on the text form leaves isLocked false when the value is
                            // DBNull or not a boolean.
                            Boolean.TryParse(e.Row.Cells["Locked"].Value.ToString(), out isLocked);
                            if (isLocked)
                            {
                                // Blirre på pasienter som er låst
                                e.Row.Cells["EmployeeNo"].Appearance = ((UltraGrid)sender).DisplayLayout.Appearances["Locked"];
                            }

                        }   
                    }

                    // This marking is separate from the EmployeeNo colouring and applies to both
                    // name cells, with a tooltip, whenever HasUnverifiedGuardian judges the
                    // guardian value and birth date to need it.
                    if (e.Row.Cells.Exists("HasUnverifiedGuardian") && HasUnverifiedGuardian(e.Row.Cells["HasUnverifiedGuardian"].Value, e.Row.Cells["BirthDate"].Value))
                    {
                        Appearance appearance = ((UltraGrid)sender).DisplayLayout.Appearances["UnverifiedGuardian"];
                        e.Row.Cells["LastName"].Appearance = appearance;
                        e.Row.Cells["FirstName"].Appearance = appearance;
                        e.Row.Cells["LastName"].ToolTipText = Resources.frmArchiveList_lblUnverifiedGuardians;
                        e.Row.Cells["FirstName"].ToolTipText = Resources.frmArchiveList_lblUnverifiedGuardians;
                    }
                }

                // handle calculated healthgroup
                if (chkHealthgroup.Checked)
                {
                    // A missing birth date or health group passes the default DateTime and an
                    // empty string to GetHealthGroup, whose result goes into the display-only
                    // ShowHealthgroup cell.
                    DateTime dtBirthDate = new DateTime();
                    string HealthGroup = "";

                    if (e.Row.Cells["BirthDate"].Value != DBNull.Value)
                    {
                        dtBirthDate = (DateTime)e.Row.Cells["BirthDate"].Value;
                    }
                    if (e.Row.Cells["HealthGroup"].Value != DBNull.Value)
                    {
                        HealthGroup = e.Row.Cells["HealthGroup"].Value.ToString();
                    }
                    e.Row.Cells["ShowHealthgroup"].Value = GetHealthGroup(HealthGroup, dtBirthDate);
                }

                if (chkSchool.Checked)
                {
                    string school = "";
                    // School_ID is preferred. The district area is used only when School_ID is
                    // null, and the cell ends up empty when neither finds a school row.
                    if (e.Row.Cells["School_ID"].Value != DBNull.Value)
                    {
                        DataRow[] rows = _dsSchool.Tables["School"].Select("Nr = " + ((int)e.Row.Cells["School_ID"].Value).ToString());
                        if (rows.Length > 0)
                        {
                            school = rows[0]["Tekst"].ToString();
                        }
                    }
                    else if (e.Row.Cells["SchoolDistrictArea"].Value != DBNull.Value)
                    {
                        // Single quotes in the area are doubled for the DataTable filter
                        // expression, so O'Brien becomes 'O''Brien' and does not end the string
                        // literal early.
                        DataRow[] rows = _dsSchool.Tables["School"].Select("SchoolDistrictArea = '" + e.Row.Cells["SchoolDistrictArea"].Value.ToString().Replace("'", "''") + "'");
                        if (rows.Length > 0)
                        {
                            school = rows[0]["Tekst"].ToString();
                        }
                    }
                    e.Row.Cells["School"].Value = school;
                }
                if (chkSTBPatientGroup.Checked && e.Row.Cells["STBPatientGroup_ID"].Value != DBNull.Value)
                {
                    int intId = 0;
                    // The ID cell is overwritten with a "Code, Text" string. An ID of 0 clears it,
                    // and a value that is not an integer is left as it is. Rows.Find relies on the
                    // group table having a primary key on the ID.
                    if (Int32.TryParse(e.Row.Cells["STBPatientGroup_ID"].Value.ToString(), out intId))
                    {
                        string strPatientGroup = "";
                        if (intId != 0)
                        {
                            DataRow dataRowPatientGroup = _dsSTBPatientGroups.Tables[0].Rows.Find(intId);
                            strPatientGroup = string.Format("{0}, {1}", dataRowPatientGroup["Code"], dataRowPatientGroup["Text"]);
                        }
                        e.Row.Cells["STBPatientGroup_ID"].Value = strPatientGroup;
                    }
                }
                // handle oral health data
                if (chkOralHealth.Checked)
                {
                    DateTime dtRecallFrom = new DateTime();
                    DateTime dtRecallTo = new DateTime();
                    string strRecallFrom = "";
                    string strRecallTo = "";
                    string strOperatorStatus = "";
                    int intDT = 0, intMT = 0, intFT = 0, intST = 0;
                    int intDMFT = 0, intDMFST = 0;
                    int intDT4 = 0, intMT4 = 0, intFT4 = 0;
                    int intDT5 = 0, intMT5 = 0, intFT5 = 0;
                    int intDT2 = 0, intMT2 = 0, intFT2 = 0;
                    int intDT4F = 0, intFT4F = 0;
                    int intDTY = 0, intMTY = 0, intFTY = 0;
                    int intDT2P = 0, intMT2P = 0, intFT2P = 0, intST2P = 0;
                    short intValue = 0;
                    int intOI = 0;
                    int intTSM = 0, intTRik = 0;
                    int intDT2PUs = 0, intDTYUs = 0;

                    dtRecallFrom = dtmOralHealthFrom.Value;
                    // The upper date is taken one day past the chosen end date, so a range ending
                    // on the 31st is passed to the statistics calls as ending on the 1st of the
                    // next month.
                    dtRecallTo = dtmOralHealthTo.Value.AddDays(1);
                    // The statistics calls that take strings get both dates as month-day-year text
                    // already wrapped in single quotes.
                    strRecallFrom = "'" + String.Format("{0:MM-dd-yyyy}", dtRecallFrom) + "'";
                    strRecallTo = "'" + String.Format("{0:MM-dd-yyyy}", dtRecallTo) + "'";
                    e.Row.Cells["Rejected"].Value = THStatBas.RegNeiTakk((int)e.Row.Cells["ActorID"].Value, dtRecallTo);
                    e.Row.Cells["Absent"].Value = THStatBas.SettIkkeMøtt((int)e.Row.Cells["ActorID"].Value, strRecallFrom, strRecallTo, false, "");
                    // strOperatorStatus is shared by reference. Examined and Completed are each
                    // set only when their own call returns true, so a false return leaves the cell
                    // untouched.
                    if (THStatBas.SettUs((int)e.Row.Cells["ActorID"].Value, strRecallFrom, strRecallTo, ref strOperatorStatus, ""))
                    {
                        e.Row.Cells["Examined"].Value = strOperatorStatus;
                    }

                    if (THStatBas.SettFerdig((int)e.Row.Cells["ActorID"].Value, strRecallFrom, strRecallTo, ref strOperatorStatus, ""))
                    {
                        e.Row.Cells["Completed"].Value = strOperatorStatus;
                    }
                    intValue = THStatBas.SettOI((int)e.Row.Cells["ActorID"].Value, dtRecallTo, "");
                    // A negative OI, CPITN or BSI result leaves that cell unchanged instead of
                    // showing the negative value.
                    if (intValue >= 0)
                    {
                        e.Row.Cells["OI"].Value = intValue;
                    }
                    intValue = THStatBas.SettCPITN((int)e.Row.Cells["ActorID"].Value, dtRecallTo, "");
                    if (intValue >= 0)
                    {
                        e.Row.Cells["CPITN"].Value = intValue;
                    }
                    // Nytt felt for BSI
                    intValue = THStatBas.SettBSI((int)e.Row.Cells["ActorID"].Value, dtRecallTo);
                    if (intValue >= 0)
                    {
                        e.Row.Cells["BSI"].Value = intValue;
                    }

                    // A missing birth date is passed as DateTime.MinValue. SjekkPasient returns
                    // all tooth counts through the ref parameters, and only DT, MT, FT and ST are
                    // shown.
                    DateTime birthdate = DateTime.MinValue;
                    if (e.Row.Cells["BirthDate"].Value != DBNull.Value)
                    {
                        birthdate = (DateTime)e.Row.Cells["BirthDate"].Value;
                    }
                    THStatBas.SjekkPasient((int)e.Row.Cells["ActorID"].Value, dtRecallFrom, dtRecallTo, birthdate, ref intST, ref intDT, ref intMT, ref intFT, ref intDT4, ref intMT4, ref intFT4, ref intDT5, ref intMT5, ref intFT5, ref intDT2, ref intMT2, ref intFT2, ref intDT4F, ref intFT4F, ref intDTY, ref intMTY, ref intFTY, ref intDT2P, ref intMT2P, ref intFT2P, ref intST2P, ref intOI, ref intTSM, ref intTRik, "", null, false, ref intDT2PUs, ref intDTYUs);
                    // For example, DT 2, MT 1, FT 3 and ST 4 give DMFT 6 and DMFST 10.
                    intDMFT = intDT + intMT + intFT;
                    intDMFST = intDT + intMT + intFT + intST;

                    e.Row.Cells["DT"].Value = intDT;
                    e.Row.Cells["MT"].Value = intMT;
                    e.Row.Cells["FT"].Value = intFT;
                    e.Row.Cells["ST"].Value = intST;
                    e.Row.Cells["DMFT"].Value = (intDMFT);
                    e.Row.Cells["DMFST"].Value = (intDMFST);
                } // end if

                // This runs for every initialized row, not only while loading. The guard keeps
                // Value from passing Maximum, because a ProgressBar throws when its value is set
                // above its maximum.
                if (progressBar.Maximum > progressBar.Value)
                {
                    progressBar.Value += 1;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            } // end try-catch
        } // end gridList_InitializeRow

        /// <summary>
        /// Opens the send-mail dialog over the whole Patient table, using its Email column. It does
        /// nothing when there is no result or the table is empty.
        /// </summary>
        private void cmdMail_Click(object sender, EventArgs e)
        {
            try
            {
                if (_dsSearchResult != null && _dsSearchResult.Tables["Patient"].Rows.Count > 0)
                {
                    OPUS.UI.Main.frmSendMail frm = new OPUS.UI.Main.frmSendMail(ref _dsSearchResult, "Patient", "Email", 0);
                    frm.ShowDialog(); // show modal window
                } // end if
            } // end try
            catch (Exception ex)
            {
                // The cursor is put back before the error is shown, in case a wait cursor is still
                // active.
                this.Cursor = System.Windows.Forms.Cursors.Default;
                HandleError(ex);
            } // end catch
        } // end cmdMail_Click

        private void cmdSMS_Click(object sender, EventArgs e)
        {
            ShowSMSMenu();
        }

        /// <summary>
        /// Both menu items carry their SMS_Type in Tag for SMSItem_Clicked to read. The marketing
        /// item combines the custom and marketing flags and can be used only when
        /// _selectedConsentToMarketing is true.
        /// </summary>
        private void ShowSMSMenu()
        {
            mnuMarketingSMS.Enabled = _selectedConsentToMarketing;
            mnuMarketingSMS.Tag = SMS_Type.CustomSMS | SMS_Type.MarketingSMS;
            mnuGeneralSMS.Tag = SMS_Type.CustomSMS;
            // Check if there are selected rows in the grid
            if (this.gridList.Selected.Rows.Count == 0)
            {
                UserMessage.ShowInformation(this, Resources.ArchiveListPatientSelectionRequired);
                return;
            }

            // The menu appears only when at least one grid row is selected; otherwise the user is
            // told to select patients first.
            this.mnuSMS.Show(this.cmdSMS, new System.Drawing.Point(0, 0));
        }

        private void SMSItem_Clicked(object sender, EventArgs e)
        {
            System.Windows.Forms.MenuItem item = sender as System.Windows.Forms.MenuItem;
            if (item == null)
            {
                return;
            }

            // Items without a MenuItem sender are ignored, and the SMS type comes straight from
            // the Tag set in ShowSMSMenu.
            this.SendSMS(sender, (SMS_Type)item.Tag);
        }

        /// <summary>
        /// Builds a recipient set from the selected grid rows only and hands it, with the SMS type,
        /// to the shared SMS send-list window.
        /// </summary>
        private void SendSMS(Object sender, SMS_Type smsType)
        {
            try
            {
                if (this.gridList.Selected.Rows.Count > 0)
                {
                    DataSet dsSelectedRecipients = new DataSet();
                    DataRow drNext = null;

                    // Clone copies only the Patient table's schema. ImportRow then copies each
                    // selected row's values into it, leaving the search result itself unchanged.
                    dsSelectedRecipients.Tables.Add(this._dsSearchResult.Tables["Patient"].Clone());

                    // Only the grid's top-level rows are walked, and each selected one is mapped
                    // back to its DataRow through the bound DataRowView.
                    for (Int32 i = 0; i < this.gridList.Rows.Count; i++)
                    {
                        if (this.gridList.Rows[i].Selected)
                        {
                            drNext = ((DataRowView)(this.gridList.Rows[i].ListObject)).Row;
                            dsSelectedRecipients.Tables["Patient"].ImportRow(drNext);
                        }
                    }

                    OpusGlobal.Instance().OpenSMSSendListWindow(sender, dsSelectedRecipients, smsType);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        /// <summary>
        /// Reset controls and fill in fields like dates with relevant values
        /// </summary>
        protected internal void ResetControls()
        {
            // _loadingData is held true while controls are cleared and defaults are set, and is
            // cleared at the end.
            this._loadingData = true;
            this.ResetResult();
            this.ClearControls(this);
            this.chkRegNo.Checked = true;
            this.chkActive.Checked = true;
            this.chkDeceased.Checked = true;
            // The oral health period starts on 1 January of the current year, and the birth date
            // range ends on 31 December of the current year.
            this.dtmOralHealthFrom.Value = new DateTime(DateTime.Today.Year, 1, 1);
            this.dtmDateOfBirthFrom.Value = new DateTime(1994, 1, 1);
            this.dtmDateOfBirthTo.Value = new DateTime(DateTime.Today.Year, 12, 31);
            this._loadingData = false;
        }

        /// <summary>
        /// Saves the Patient result into a new .mdb file chosen by the user. It returns silently
        /// when there is no Patient table or it has no rows.
        /// </summary>
        private void cmdMergeAddress_Click(object sender, EventArgs e)
        {
            try
            {
                if (this._dsSearchResult == null || this._dsSearchResult.Tables.Contains("Patient") == false)
                {
                    return;
                }
                if (this._dsSearchResult.Tables["Patient"].Rows.Count < 1)
                {
                    return;
                }

                System.Windows.Forms.SaveFileDialog dlgFile = new System.Windows.Forms.SaveFileDialog();
                dlgFile.FileName = "Post.mdb";
                dlgFile.Filter = Resources.frmArchiveList_fileFilterText + "|*.mdb";

                // if a file was chosen, create the database
                if (dlgFile.ShowDialog() == System.Windows.Forms.DialogResult.OK && dlgFile.FileName.Trim() != "")
                {
                    // delete existing file
                    FileInfo file = new FileInfo(dlgFile.FileName);
                    if (file.Exists)
                    {
                        file.Delete();
                    }

                    // create new access database
                    if (CreateAccessDatabase(dlgFile.FileName))
                    {
                        // The resource text stores line breaks as the two characters backslash and
                        // n, and these are turned into real newlines before display.
                        UserMessage.ShowInformation(Resources.frmArchiveList_DatabaseCreatedMsg.Replace(@"\n", "\n")); 
                    }
                } // end if
            } // end try
            catch (Exception ex)
            {
                HandleError(ex);
            } // end catch
        } // end cmdMergeAddress_Click

        /// <summary>
        /// After the user confirms, with the patient count shown in the question, one offer letter
        /// run is printed for the whole result set. One journal record is then inserted per
        /// patient.
        /// </summary>
        private void mnuDLetter_Click(object sender, EventArgs e)
        {
            try
            {
                if (this._dsSearchResult == null)
                {
                    return;
                }

                if (this._dsSearchResult.Tables.Contains("Patient"))
                {
                    System.Windows.Forms.DialogResult result = UserMessage.ShowQuestion(string.Format(Resources.frmArchiveList_DQuestion_Text.Replace(@"\n", "\n"), this._dsSearchResult.Tables["Patient"].Rows.Count));
                    if (result == System.Windows.Forms.DialogResult.Yes)
                    {
                        // Skriv ut introskrivelsen
                        (new OPUS.Original.Service()).PrintTilbud(this._dsSearchResult);

                        // lagre separat brev registrering i eLogg
                        foreach (DataRow patient in this._dsSearchResult.Tables["Patient"].Rows)
                        {
                            DataRecord record = new DataRecord();
                            record.Code = 22603; // Tilbud om forebyggende og helsefremmende tannhelsetjenester
                            // Each record is written with status "U" for the active business and
                            // employee, and its text carries today's short date.
                            record.Status = "U";
                            record.BusinessLicenseID = OpusGlobal.Instance().ActiveBusiness.BLID;
                            record.CustomerID = (int)patient["ActorID"];
                            record.EmployeeLicenseID = OpusGlobal.Instance().ActiveEmployee.ELID;
                            record.RecordText = "Sendt gruppe D-brev " + DateTime.Today.ToShortDateString();
                            OpusGlobal.Instance().InsertRecord(this, record);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

#region Print
        /// <summary>
        /// Printing report
        /// </summary>
        private void mnuGeneralPrint_Click(object sender, EventArgs e)
        {
            try
            {
                if (this.gridList.DataSource == null)
                {
                    return;
                }

                this.Cursor = System.Windows.Forms.Cursors.WaitCursor;
                string strPrintDate = OPUS.UI.General.Properties.Resources.ResText_PrintDate + ": " + System.DateTime.Now.ToShortDateString();
                string strPeriod = "";
                string strClinician = OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo + " " + OpusGlobal.Instance().ActiveEmployee.DisplayedName;
                string shortStatus = GetHeaderString4();
                bool landscape = false;
                Font font = new Font("Microsoft Sans Serif", 10);

                // The recall provider choice sets the clinician header. ID 0 gives the employee
                // number, name and company, ID 1 gives the number and name, and ID 2 gives the
                // company only. Any other ID keeps the default set above.
                if (((CboItemOpus)cboRecallProvider.SelectedItem).ID == 0)
                {
                    strClinician = OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo + ", " + OpusGlobal.Instance().ActiveEmployee.DisplayedName + ", " + OpusGlobal.Instance().ActiveBusiness.CompanyName;
                }
                else if (((CboItemOpus)cboRecallProvider.SelectedItem).ID == 1)
                {
                    strClinician = OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo + " " + OpusGlobal.Instance().ActiveEmployee.DisplayedName;
                }
                else if (((CboItemOpus)cboRecallProvider.SelectedItem).ID == 2)
                {
                    strClinician = OpusGlobal.Instance().ActiveBusiness.CompanyName;
                }

                List<RowStyle> RowStyleList;        //List with all the visible columns with set width and position.

                DataSet dsPrintData = new DataSet();
                // The print data is taken from what the grid holds, sorted with the grid's sort
                // string and copied into a standalone table.
                DataView dvPrintData = new DataView(GetDatainUltraGrid(this.gridList, "patient"));
                dvPrintData.Sort = GetSortString();
                dsPrintData.Tables.Add(dvPrintData.ToTable());

                // Column styles are measured on the grid columns before RenameDataSetColumns runs,
                // and they are ordered by on-screen position so the report follows the grid's
                // column order.
                RowStyleList = GetStylesForVisibleColumns(dsPrintData.Tables["patient"], font);
                RowStyleList.Sort(delegate(RowStyle a, RowStyle b) { return a.VisiblePosition.CompareTo(b.VisiblePosition); });
                dsPrintData = RenameDataSetColumns(dsPrintData);

                string address = "";
                string headerTitle = "";
                string headerStatus1 = "";

                headerTitle = Resources.frmArchiveList_Print_Total;
                // The patient and recall totals are the counters built in gridList_InitializeRow.
                // The recall total is shown only when recall data is included.
                headerStatus1 = Resources.frmArchiveList_Print_NumberOfPatients + this._noOfPatients.ToString();
                if (this.chkRecallData.Checked)
                {
                    address = Resources.frmArchiveList_Print_NumberOfRecalls + this._noOfRecalls.ToString();
                }
                else
                {
                    address = "";
                }

                // Only one period is printed: the first checked filter in the order recall
                // provider, registration, birth date, oral health. With none checked the period is
                // empty.
                if (this.chkRecallProvider.Checked)
                {
                    strPeriod = this.dtmRecallProvFrom.Value.ToShortDateString() + " - " + this.dtmRecallProvTo.Value.ToShortDateString();
                }
                else if (this.chkReg.Checked)
                {
                    strPeriod = this.dtmRegFrom.Value.ToShortDateString() + " - " + this.dtmRegTo.Value.ToShortDateString();
                }
                else if (this.chkDateOfBirth.Checked)
                {
                    strPeriod = this.dtmDateOfBirthFrom.Value.ToShortDateString() + " - " + this.dtmDateOfBirthTo.Value.ToShortDateString();
                }
                else if (this.chkOralHealth.Checked)
                {
                    strPeriod = this.dtmOralHealthFrom.Value.ToShortDateString() + " - " + this.dtmOralHealthTo.Value.ToShortDateString();
                }
                rptArchiveList rptList = new rptArchiveList(dsPrintData, "patient", RowStyleList);
                rptList.SetHeaders(Resources.frmArchiveList_Text, strPrintDate, strClinician, strPeriod, headerTitle, headerStatus1, address);
                
                //If the longest text with the long width is in the header the page must be set to landscape
                if (rptList.PrintWidth > 7.4)
                {
                    landscape = true;
                }

                rptList.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;

                //Audit Log
                OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(
                    OpusGlobal.Instance().ActiveEmployee.ActorID,
                    OpusGlobal.Instance().ActiveBusiness.ActorID,
                    0,
                    AuditTable.Main_CustomerActor,
                    0,
                    0,
                    AuditType.PrintEvent,
                    AuditEvent.PrintList,
                    AuditSeverity.ModeratLoggableEvent,
                    "Print list with " + this.gridList.Rows.Count + " patients", false));

                OPUS.UI.General.PrintUI.PrintReport(rptList, OPUS.UI.General.PrintType.ArchiveA4, landscape);
                this.Cursor = System.Windows.Forms.Cursors.Default;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                this.Cursor = System.Windows.Forms.Cursors.Default;
            }
        }
#endregion

        /// <summary>
        /// Style of columns.
        /// </summary>
        /// <param name="dtToPrint">Selected columns</param>
        /// <param name="font">Font to be used</param>
        /// <returns>Columns with settings for position and width</returns>
        private List<RowStyle> GetStylesForVisibleColumns(DataTable dtToPrint, Font font)
        {
            // Widths are estimated per character: 0.2 when the text is all capitals, otherwise
            // 0.1, with a floor of 0.3. For example, a 6-letter mixed-case header gives 0.6, and
            // "ID" gives 0.4.
            float minWidth = (float)0.3, headerWidth = 0;
            string columnText = "";
            List<RowStyle> styles = new List<RowStyle>();

            RowStyle rowStyle;

            foreach(UltraGridColumn grdCol in gridList.Rows.Band.Columns)
            {
                if (grdCol.Hidden == true)
                {
                    continue;
                }

                rowStyle = new RowStyle();
                rowStyle.VisiblePosition = grdCol.Header.VisiblePosition;
                columnText = grdCol.Header.Caption;
                rowStyle.HeaderText = columnText;
                // DataField is the grid column's string form, which is also the name the special
                // cases below compare against.
                rowStyle.DataField = grdCol.ToString();
                //lage kolonner bredere på bakgrunn av verdier i kolonnen, utifra kolonneverdien med flest antall tegn.
                if(AllCapitals(rowStyle.HeaderText))
                    headerWidth = (float)(rowStyle.HeaderText.Length * 0.2) ;
                else
                    headerWidth = (float)(rowStyle.HeaderText.Length * 0.1);
                
                if(headerWidth > minWidth)
                    rowStyle.Width = headerWidth;
                else
                    rowStyle.Width = minWidth;
                try
                {
                    // Find max width for records
                    float maxWidth = 0;
                    float totalWidth = 0;
                    string dataText = "";
                    foreach (UltraGridRow strRow in this.gridList.Rows)
                    {
                        if (strRow.Cells[grdCol].Value != null && !string.IsNullOrEmpty(strRow.Cells[grdCol].Value.ToString()))
                        {
                            // Date values other than BookingDate are measured as short dates, so
                            // their time part does not widen the column.
                            if (grdCol.DataType.Name == "DateTime" && grdCol.ToString() != "BookingDate")
                            {
                                DateTime fromDataTime = DateTime.Parse(strRow.Cells[grdCol].Value.ToString());
                                dataText = fromDataTime.ToShortDateString();
                            }
                            else
                            {
                                dataText = strRow.Cells[grdCol].Value.ToString();
                            }

                            if (AllCapitals(dataText))
                                totalWidth = (float)(dataText.Length * 0.2);
                            else
                                totalWidth = (float)(dataText.Length * 0.1);
                            // Extend every field wide enough for the records
                            if (rowStyle.Width < totalWidth)
                            {
                                if (totalWidth > maxWidth)
                                {
                                    maxWidth = totalWidth;
                                    rowStyle.Width = maxWidth;
                                }
                            }
                            // Limit columns that would become too wide
                            if (maxWidth > 2.0 && grdCol.ToString() != "STBPatientGroup_ID")
                            {
                                rowStyle.Width = 1.5f;
                            }
                            //Special case for CustomerNo
                            if (grdCol.ToString() == "CustomerNo")
                            {
                                rowStyle.Width = 0.7f;
                            }
                            if (grdCol.ToString() == "LastName")
                            {
                                rowStyle.Width = 1.3f;
                            }
                            if (grdCol.ToString() == "FirstName")
                            {
                                rowStyle.Width = 1.3f;
                            }
                            if (grdCol.ToString() == "BookingDate" && maxWidth > 1.5)
                            {
                                rowStyle.Width = 1.2f;
                            }
                            if (grdCol.ToString() == "NextRecall" && maxWidth > 2.0)
                            {
                                rowStyle.Width = 1.5f;
                            }
                            if (grdCol.ToString() == "SchedulerText")
                            {
                                rowStyle.Width = 1.5f;
                            }
                            if (grdCol.ToString() == "RecallTag")
                            {
                                rowStyle.Width = 1.2f;
                            }
                            if (grdCol.ToString() == "Notes")
                            {
                                rowStyle.Width = 1.5f;
                            }
                            if (grdCol.ToString() == "Address1" && maxWidth > 1.5)
                            {
                                rowStyle.Width = 1f;
                            }
                            if (grdCol.ToString() == "City" && maxWidth > 1.5)
                            {
                                rowStyle.Width = 1f;
                            }
                        } // Data end
                    } // UltraGrid end
                }
                catch { }
                styles.Add(rowStyle);
            } // grdCol loop end

            return styles;
        }
    } // end frmArchiveList

} // end namespace OPUS.Main
