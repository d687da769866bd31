/*
 * Code behind the archive list form's search screen: it fills and manages the selection controls,
 * shows or hides the optional filter rows and restacks the visible ones, builds sort strings from
 * the result grid, and passes grid rows to export and document templates. Its methods share the
 * form's controls and fields, mainly gridList, lstPatientCat, lstHome and _dsSearchResult.
 * ReplaceControls places rows by reading the Visible flags that ShowScheduler and other code set,
 * so it has to run after visibility changes for the layout to match. SetDocumentsMenu builds the
 * template menu and wires every item to mnuCommunicationItem_Click, which copies the selected grid
 * rows into a new data set for the chosen template. Dialogs are reached either directly or by
 * posting event objects to the message broker and reading results back from the same object.
 */
namespace OPUS.Main {
    using Infragistics.Win.UltraWinGrid;
    using OPUS.BusinessLogic.DA;
    using OPUS.BusinessLogic.EventArg.OpenView;
    using static OPUS.BusinessLogic.Facade;
    using OPUS.Data.Main;
    using OPUS.Global;
    using OPUS.UI.General;
    using OPUS.UI.Main;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Text;
    using System.Text.RegularExpressions;
    using System.Windows.Forms;

    public partial class frmArchiveList : OPUS.UI.General.frmBase {

        /// <summary>
        /// Fills the county combo with two placeholder entries (IDs -1 and -2) followed by one
        /// entry per county actor row. The placeholders are added before the try block, so
        /// SelectedIndex = 0 in finally is always valid even when fetching the counties throws. In
        /// that case the empty catch swallows the error and the combo holds only the placeholders.
        /// </summary>
        private void FilleCboCounty(OPUS.UI.General.OpusComboBox cbo) {
            cbo.Items.Clear();
            cbo.Items.Add(new OPUS.UI.General.CboItemOpus(-1, "(Alla)"));
            cbo.Items.Add(new OPUS.UI.General.CboItemOpus(-2, "(Inget)"));
            OPUS.BusinessLogic.Controllers.CountyController controller = new OPUS.BusinessLogic.Controllers.CountyController();

            try {
                // Each row must have an integer ActorID, because the value is unboxed with a
                // direct (int) cast, and a DisplayedName that is used as the entry text.
                foreach (DataRow row in controller.GetAllCountyActors().Tables[0].Rows) {
                    cbo.Items.Add(new OPUS.UI.General.CboItemOpus((int)(row["ActorID"]), row["DisplayedName"].ToString()));
                }
            } catch {
            } finally {
                cbo.DisplayMember = "DisplayedName";
                cbo.ValueMember = "ID";
                cbo.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// The recall, next-appointment and oral-health filters are shown only when two conditions
        /// hold: the Dental bit is set in _appModules, and the selected actor entry has ID 1.
        /// Otherwise all thirteen controls are hidden.
        /// </summary>
        private void ShowScheduler() {
            bool blnPlanning = false;

            // The cast needs cboActor.SelectedItem to be a CboItemOpus. A null selection would
            // throw here because the ID is read directly.
            if (((_appModules & OpusModulesKASTAS.Dental) == OpusModulesKASTAS.Dental) && ((OPUS.UI.General.CboItemOpus)cboActor.SelectedItem).ID == 1) {
                blnPlanning = true;
            }

            chkRecallData.Visible = blnPlanning;
            chkRecallNotes.Visible = blnPlanning;
            chkNextAppointment.Visible = blnPlanning;
            dtmNextAppointment.Visible = blnPlanning;
            chkRecallProvider.Visible = blnPlanning;
            cboRecallProvider.Visible = blnPlanning;
            dtmRecallProvFrom.Visible = blnPlanning;
            dtmRecallProvTo.Visible = blnPlanning;
            chkWithoutRecall.Visible = blnPlanning;
            chkLastExamBW.Visible = blnPlanning;
            chkOralHealth.Visible = blnPlanning;
            dtmOralHealthFrom.Visible = blnPlanning;
            dtmOralHealthTo.Visible = blnPlanning;
        }

        /// <summary>
        /// Stacks the optional filter rows top to bottom in a fixed order, with each visible row
        /// taking 21 pixels, so hidden rows leave no gaps. For example, with the recall provider
        /// row hidden, oral health hidden and both ended-in-period and retention visible:
        /// ended-in-period goes to 59, retention to 80, and active ortho, if visible, to 101.
        /// </summary>
        private void ReplaceControls() {
            int top = 80;

            // 59 is one 21-pixel row above 80, so a hidden recall provider row pulls every
            // following row up by one slot.
            if (!chkRecallProvider.Visible) {
                top = 59;
            }

            if (chkOralHealth.Visible) {
                chkOralHealth.Top = top;
                dtmOralHealthFrom.Top = top;
                dtmOralHealthTo.Top = top;
                // The label sits 3 pixels below its row so it lines up with the checkbox and date
                // pickers.
                label4.Top = top + 3;
                top += 21;
            }

            if (chkEndedInPeriod.Visible) {
                chkEndedInPeriod.Top = top;
                dtmEndedInPeriodStart.Top = top;
                dtmEndedInPeriodEnd.Top = top;
                top += 21;
            }

            if (chkRetention.Visible) {
                chkRetention.Top = top;
                dtmRetentionTo.Top = top;
                top += 21;
            }

            if (chkActiveOrtho.Visible) {
                chkActiveOrtho.Top = top;
                dtmActiveOrthoTo.Top = top;
                top += 21;
            }

            // After the rows are placed, the grid starts 3 pixels under the selection group and
            // stretches down to 3 pixels above the count caption. The group's own height is not
            // changed here.
            gridList.Top = grpSelection.Top + grpSelection.Height + 3;
            gridList.Height = (lblNoOfCaption.Top - gridList.Top) - 3;
        }

        /// <summary>
        /// Returns the form to a no-result state: it unbinds and repaints the grid, blanks both
        /// count labels, hides the unverified-guardians notice, and zeroes the patient, actor and
        /// recall counters together so none of them outlives the cleared grid.
        /// </summary>
        protected internal void ResetResult() {
            this._initGrid = false;
            this.gridList.DataSource = null;
            this.gridList.Refresh();
            this.lblNoOf.Text = "";
            this.lblNoOfRecall.Text = "";
            this.lblUnverifiedGuardians.Visible = false;
            this._noOfPatients = 0;
            this._lastActorID = 0;
            this._noOfRecalls = 0;
        }

        /// <summary>
        /// Builds an ORDER-BY-style list from band 0's sorted columns, in the grid's sort priority
        /// order, using each column's header caption. For example, Last name ascending and then
        /// First name descending gives "Last name ASC, First name DESC". The result depends on the
        /// display language because captions are used.
        /// </summary>
        private string GetSortString() {
            string sortString = "";
            string separator = "";
            SortedColumnsCollection sortedColumns = this.gridList.DisplayLayout.Bands[0].SortedColumns;
            for (int i = 0; i < sortedColumns.Count; i++) {
                switch (sortedColumns[i].SortIndicator) {
                    case SortIndicator.Ascending:
                        sortString = sortString + separator + sortedColumns[i].Header.Caption + " ASC";
                        break;

                    case SortIndicator.Descending:
                        sortString = sortString + separator + sortedColumns[i].Header.Caption + " DESC";
                        break;
                }
                // The separator is set after the first column so that only later entries are
                // prefixed with ", ".
                separator = ", ";
            }
            return sortString;
        }

        /// <summary>
        /// Opens patient-category selection through the message broker, seeding ConnectedTo with
        /// the IDs already listed. The result is read straight after PostMessage, so a handler must
        /// have filled Result, ActorGroupTable and ConnectedTo by the time the call returns.
        /// </summary>
        private void ManageCategoriesNew() {
            OPUS.BusinessLogic.EventArg.OpenView.OpenPatientCategoryEventArgs inEvent;
            try {
                inEvent = new OpenPatientCategoryEventArgs(true, 0);
                if ((lstPatientCat.Items.Count != 0)) {
                    inEvent.ConnectedTo = new List<int>();
                    foreach (CboItemOpus item in lstPatientCat.Items) {
                        inEvent.ConnectedTo.Add(item.ID);
                    }
                }
                OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, inEvent, OPUS.BusinessLogic.Coordinators.MessageQueues.Common);
                // On OK the list is rebuilt from scratch: only ActorGroupTable rows whose
                // ActorGroupID appears in ConnectedTo are added, in table order. Earlier entries
                // that are no longer connected therefore disappear.
                if ((inEvent.Result == DialogResult.OK)) {
                    lstPatientCat.Items.Clear();
                    foreach (DataRow row in inEvent.ActorGroupTable.Rows) {
                        if (inEvent.ConnectedTo.Contains(((int)(row["ActorGroupID"])))) {
                            lstPatientCat.Items.Add(new OPUS.UI.General.CboItemOpus((int)row["ActorGroupID"], row["GroupName"].ToString()));
                        }
                    }
                }
                // The delete button is enabled exactly when the list has entries. This runs
                // whether or not the dialog was accepted.
                if ((lstPatientCat.Items.Count != 0)) {
                    cmdDeleteCat.Enabled = true;
                } else {
                    cmdDeleteCat.Enabled = false;
                }
            } catch (Exception exc) {
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Edits the category list through frmActorGroup, passing the current entries and an empty
        /// removal list by ref. On OK, the chosen entries are merged in without duplicates, and
        /// then the IDs from closeBoxList are removed.
        /// </summary>
        private void ManageCategories() {
            try {
                List<CboItemOpus> list = new List<CboItemOpus>();
                List<int> closeBoxList = new List<int>();

                if (this.lstPatientCat.Items.Count != 0) {
                    foreach (CboItemOpus category in this.lstPatientCat.Items) {
                        list.Add(category);
                    }
                }
                OPUS.UI.Main.frmActorGroup frmActorGroup = new frmActorGroup(ref list, ref closeBoxList);
                if (frmActorGroup.ShowDialog() == DialogResult.OK) {
                    // Duplicates are detected by ID, not by object identity, so an entry with an
                    // ID already listed is skipped even if it is a different instance.
                    foreach (OPUS.UI.General.CboItemOpus chosenCategory in list) {
                        bool alreadyListed = false;
                        foreach (CboItemOpus listedCategory in this.lstPatientCat.Items) {
                            if (listedCategory.ID == chosenCategory.ID) {
                                alreadyListed = true;
                                break;
                            }
                        }
                        if (!alreadyListed) {
                            this.lstPatientCat.Items.Add(chosenCategory);
                        }
                    }
                    // Removals run after additions, so an ID that appears both in the chosen list
                    // and in closeBoxList ends up removed. For example, chosen {3, 5} with
                    // closeBoxList {5} leaves 3 added and 5 absent.
                    foreach (int removedID in closeBoxList) {
                        CboItemOpus opusComboBoxItem = null;
                        foreach (CboItemOpus listedCategory in this.lstPatientCat.Items) {
                            if (listedCategory.ID == removedID) {
                                opusComboBoxItem = listedCategory;
                                break;
                            }
                        }
                        if (opusComboBoxItem != null) {
                            // IndexOf is done on the instance found in the loop above, so the
                            // lookup matches that exact item.
                            int itemIndex = this.lstPatientCat.Items.IndexOf(opusComboBoxItem);
                            if (itemIndex != -1) {
                                this.lstPatientCat.Items.RemoveAt(itemIndex);
                            }
                        }
                    }
                }
                // Whether or not the dialog was accepted, the delete button follows the final
                // count: enabled when at least one category remains, disabled otherwise.
                if (this.lstPatientCat.Items.Count != 0) {
                    this.cmdDeleteCat.Enabled = true;
                    return;
                }
                this.cmdDeleteCat.Enabled = false;
            } catch (Exception exception) {
                this.HandleError(exception);
            }
        }

        /// <summary>
        /// Exports the grid to Excel, then writes an audit record that holds the number of grid
        /// rows. The audit entry is made only when Export returns without throwing.
        /// </summary>
        private void cmdEXL_Click(object sender, EventArgs e) {
            try {
                ExcelExporter xpExp = new ExcelExporter();
                xpExp.Export(gridList, true);

                // The audit record carries the active employee's and active business's actor IDs.
                // Its message text counts every row in gridList.Rows, not only the selected ones.
                OpusGlobal.Instance().AuditAddRecord(null,
                    new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID, OpusGlobal.Instance().ActiveBusiness.ActorID, 0, AuditTable.UNDEFINED, 0, 0, AuditType.SYSTEM, AuditEvent.ExportedPatientList, AuditSeverity.Information, string.Format("Exported list with {0} patients", gridList.Rows.Count), false));
            } catch (Exception exc) {
                this.HandleError(exc);
            }
        }

        private void opusGroupBox1_Enter(object sender, EventArgs e) {
        }

        /// <summary>
        /// Rebuilds the documents menu from the standard communication templates for the active
        /// business and employee. Clearing first means repeated calls, such as the one after
        /// editing templates, replace the entries instead of adding duplicates.
        /// </summary>
        private void SetDocumentsMenu() {
            try {
                mnuDocSystem.MenuItems.Clear();
                MenuItem[] subMenus = new OPUS.UI.Main.Communication.ComTemplateMgr(OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveEmployee.ActorID).GetMenu(CommunicationTemplateType.Standard);
                foreach (var submenu in subMenus) {
                    // Every template item is routed to mnuCommunicationItem_Click, which reads the
                    // template's Guid from the item's Tag.
                    submenu.Click += new EventHandler(mnuCommunicationItem_Click);
                }
                // The template items are added as a submenu under one entry whose text comes from
                // a resource.
                mnuDocSystem.MenuItems.Add(OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeStd, subMenus);
            } catch (Exception exc) {
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Copies the selected grid rows into a schema-only clone of _dsSearchResult and opens the
        /// template chosen by the clicked menu item with that data set. Nothing happens when there
        /// is no search result. No dialog opens when no row is selected, because the Patient table
        /// would then be empty.
        /// </summary>
        protected void mnuCommunicationItem_Click(object sender, EventArgs e) {
            try {
                if (_dsSearchResult != null) {
                    // Clone copies the structure but no rows, so the new data set starts empty and
                    // gets only the imported rows.
                    DataSet ds = _dsSearchResult.Clone();
                    for (int count = 0; (count
                                <= (gridList.Rows.Count - 1)); count = (count + 1)) {
                        if (gridList.Rows[count].Selected) {
                            // Each selected grid row is mapped to its own bound data row, so
                            // sorting or filtering the grid does not change which patients are
                            // copied.
                            ds.Tables[0].ImportRow(((DataRowView)gridList.Rows[count].ListObject).Row);
                        }
                    }
                    if (ds == null) {
                        return;
                    }
                    // The dialog opens only when the data set has a table named "Patient" with
                    // rows. The rows were imported into Tables[0], so that table must carry that
                    // name.
                    if (ds.Tables.Contains("Patient") && (ds.Tables["Patient"].Rows.Count != 0)) {
                        // The menu item's Tag must hold text that parses as a Guid. Otherwise the
                        // Guid constructor throws a FormatException, which HandleError receives.
                        OPUS.UI.Main.Communication.frmCommunicationItem docScreen = new OPUS.UI.Main.Communication.frmCommunicationItem(new Guid(((MenuItem)sender).Tag.ToString()), ds, true);
                        docScreen.ShowDialog();
                    }
                }
            } catch (Exception e1) {
                this.HandleError(e1);
            }
        }

        /// <summary>
        /// Shows the template management form modally and then rebuilds the documents menu, so
        /// added, renamed or removed templates appear in the menu. The cast throws if the provider
        /// is not a frmCommunicationTemplate, and HandleError handles that.
        /// </summary>
        private void mnuDocSystemEdit_Click(object sender, EventArgs e) {
            try {
                ((OPUS.UI.Main.Communication.frmCommunicationTemplate)(CommunicationTemplateManagement.CommunicationProvider)).ShowDialog();
                this.SetDocumentsMenu();
            } catch (Exception exc) {
                this.HandleError(exc);
            }
        }

        /// <summary>
        /// Works the same way as GetSortString but uses each sorted column's Key instead of its
        /// header caption. The resulting string names columns by key and does not vary with the
        /// caption text shown to the user.
        /// </summary>
        private string GetInternationalSortString() {

            string sortString = "";
            string separator = "";
            SortedColumnsCollection sortedColumns = this.gridList.DisplayLayout.Bands[0].SortedColumns;
            for (int i = 0; i < sortedColumns.Count; i++) {
                switch (sortedColumns[i].SortIndicator) {
                    case SortIndicator.Ascending:
                        sortString = sortString + separator + sortedColumns[i].Key + " ASC";
                        break;

                    case SortIndicator.Descending:
                        sortString = sortString + separator + sortedColumns[i].Key + " DESC";
                        break;
                }
                separator = ", ";
            }
            return sortString;
        }

        /// <summary>
        /// Renames the localized column headers of the first table to fixed field names, in place,
        /// and returns the same DataSet instance. Each rename is guarded because the
        /// DataColumnCollection string indexer returns null for an absent column, so columns that
        /// are not in the result are simply skipped.
        /// </summary>
        private DataSet RenameDataSetColumns(DataSet ds) {
            DataTable tbl = ds.Tables[0];
            // Headers come either from resource strings or from GetString with a resource key and
            // fallback text. For example, a column whose header equals the text GetString gives
            // for ResText_PatientNo becomes "CustomerNo".
            if ((tbl.Columns[Properties.Resources.frmArchiveList_Provider]
                        != null)) {
                tbl.Columns[Properties.Resources.frmArchiveList_Provider].ColumnName = "EmployeeNo";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_PatientNo", @"Pat no", false)]
                        != null)) {
                tbl.Columns[this.GetString(
                    "ResText_PatientNo", @"Pat no", false)].ColumnName = "CustomerNo";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_LastName", @"Last name", false)]
                        != null)) {
                tbl.Columns[this.GetString(
                    "ResText_LastName", @"Last name", false)].ColumnName = "LastName";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_FirstName", @"First name", false)]
                        != null)) {
                tbl.Columns[this.GetString(
                    "ResText_FirstName", @"First name", false)].ColumnName = "FirstName";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.ResText_SSN_Short]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.ResText_SSN_Short].ColumnName = "PersonalNo";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_chkShowDateOfBirth]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_chkShowDateOfBirth].ColumnName = "BirthDate";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_Work", @"Work", false)]
                        != null)) {
                tbl.Columns[this.GetString(
                    "ResText_Work", @"Work", false)].ColumnName = "Work";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_Home", @"Home", false)]
                        != null)) {
                tbl.Columns[this.GetString(
                    "ResText_Home", @"Home", false)].ColumnName = "Home";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Appointment]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Appointment].ColumnName = "BookingDate";
            }
            // This header is built from two resource strings joined by a single space, so it
            // matches only when the grid header was built the same way.
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Appointment + " " + OPUS.Main.Properties.Resources.frmArchiveList_Provider]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Appointment + " " + OPUS.Main.Properties.Resources.frmArchiveList_Provider].ColumnName = "BookingEmployee";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_RecallProvider]
                != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_RecallProvider].ColumnName = "RecallEmployeeNo";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_RecallBusinessName]
                != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_RecallBusinessName].ColumnName = "RecallBusinessName";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_NextRecall]
                != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_NextRecall].ColumnName = "NextRecall";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_RecallInterval]
                != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_RecallInterval].ColumnName = "RecallInterval";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_BookingDuration]
                != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_BookingDuration].ColumnName = "BookingDuration";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_SchedulerText]
                != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_SchedulerText].ColumnName = "SchedulerText";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_RecallTag]
                != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_RecallTag].ColumnName = "RecallTag";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Notes] != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Notes].ColumnName = "Notes";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_Email", @"Email", false)] != null)) {
                tbl.Columns[this.GetString(
                    "ResText_Email", @"Email", false)].ColumnName = "Email";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_Address", @"Address", false)]
                        != null)) {
                tbl.Columns[this.GetString(
                    "ResText_Address", @"Address", false)].ColumnName = "Address1";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_City", @"City", false)] != null)) {
                tbl.Columns[this.GetString(
                    "ResText_City", @"City", false)].ColumnName = "City";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_PostalCode", @"Postal", false)]
                        != null)) {
                tbl.Columns[this.GetString(
                    "ResText_PostalCode", @"Postal", false)].ColumnName = "PostalCode";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Profession]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Profession].ColumnName = "Profession";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblSchool_Text]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblSchool_Text].ColumnName = "School";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_PatientGroup]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_PatientGroup].ColumnName = "ShowHealthgroup";
            }
            // Guardian columns are matched by the Relative resource text with "1" or "2" appended
            // directly, with no space between them.
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Relative + "1"]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Relative + "1"].ColumnName = "GuardianName1";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Relative + "2"]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_Relative + "2"].ColumnName = "GuardianName2";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_LastExam]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_LastExam].ColumnName = "ExaminationDate";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_LastBW]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_LastBW].ColumnName = "BWDate";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColRejected]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColRejected].ColumnName = "Rejected";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColAbsent]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColAbsent].ColumnName = "Absent";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColExamined]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColExamined].ColumnName = "Examined";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColCompleted]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColCompleted].ColumnName = "Completed";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColAlveolarBoneLoss]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColAlveolarBoneLoss].ColumnName = "CPITN";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColRisk]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColRisk].ColumnName = "Risk";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColCaries]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColCaries].ColumnName = "LastCariesRisk";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColPeriodontitis] != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColPeriodontitis].ColumnName = "LastParodontitisRisk";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColTechnical]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColTechnical].ColumnName = "LastTechnicalRisk";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColGeneral]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_ColGeneral].ColumnName = "LastGeneralRisk";
            }
            // This header and "STB Patientgrupp" further down are matched as literal text, not
            // through resources, so they are renamed only when the header is exactly that string.
            if ((tbl.Columns["Abonnemangsrisk"]
                                != null)) {
                tbl.Columns["Abonnemangsrisk"].ColumnName = "LastSubscriptionRisk";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_CompanyName", @"Company name", false)]
                        != null)) {
                tbl.Columns[this.GetString(
                    "ResText_CompanyName", @"Company name", false)].ColumnName = "CompanyName";
            }
            if ((tbl.Columns[this.GetString(
                            "ResText_Mobile", @"Mobile", false)] != null)) {
                tbl.Columns[this.GetString(
                    "ResText_Mobile", @"Mobile", false)].ColumnName = "Mobile";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblConnectedCounty_Text]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblConnectedCounty_Text].ColumnName = "ConnectedCounty";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblHome_Text]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblHome_Text].ColumnName = "HomeName";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblSection_Text]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblSection_Text].ColumnName = "SectionName";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblLevel_Text]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblLevel_Text].ColumnName = "Level";
            }
            if ((tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblQueueCategory_Text]
                        != null)) {
                tbl.Columns[OPUS.Main.Properties.Resources.frmArchiveList_lblQueueCategory_Text].ColumnName = "QueueName";
            }
            if ((tbl.Columns["STB Patientgrupp"] != null)) {
                tbl.Columns["STB Patientgrupp"].ColumnName = "STBPatientGroup";
            }
            // A rename throws DuplicateNameException if the target name already exists in the
            // table, so each fixed name must not already be used by another column.
            return ds;
        }

        /// <summary>
        /// Returns true only when the whole string is one or more ASCII letters A to Z. "ABC" gives
        /// true, while "", "Abc", "AB1" and accented capitals give false. A null input makes
        /// Regex.IsMatch throw ArgumentNullException.
        /// </summary>
        private static bool AllCapitals(string inputString) {
            bool hasMatch = Regex.IsMatch(inputString, "^[A-Z]+$");
            return hasMatch;
        }

        /// <summary>
        /// Lets the user pick homes through the message broker, then adds the picked homes that are
        /// not already listed to lstHome, using names from the database. Nothing changes when
        /// Homes_ID comes back null.
        /// </summary>
        private void cmdAddHome_Click(object sender, EventArgs e) {
            OpenSelectHomeAndSectionEventArgs inEvent = new OpenSelectHomeAndSectionEventArgs();
            inEvent.IncludeHome = true;
            inEvent.MultiSelect = true;
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, inEvent, OPUS.BusinessLogic.Coordinators.MessageQueues.Common);
            if ((inEvent.Homes_ID != null)) {
                List<int> homeIDs = inEvent.Homes_ID;
                if ((homeIDs.Count > 0)) {
                    chkHome.Checked = true;
                    StringBuilder ids = new StringBuilder();
                    // Joins the IDs with commas and no trailing comma. For example, [12, 7, 30]
                    // becomes "12,7,30", which is inserted into the IN list of the query.
                    for (int i = 0; i < homeIDs.Count; i++) {
                        ids.Append(homeIDs[i].ToString());
                        if (i != homeIDs.Count - 1) {
                            ids.Append(",");
                        }
                    }

                    // Only MainActor rows with ActorType -14 whose ID is in the picked set come
                    // back. Picked IDs with no such row are silently left out.
                    DataSet getHomeData = DatabaseFactory.ExecuteDataSet("SELECT DisplayedName, ActorID " + "FROM MainActor " + "WHERE (ActorType = -14 AND ActorID IN ( " + ids.ToString() + "))");
                    bool homeExist = false;
                    if (getHomeData.Tables[0].Rows.Count != 0) {
                        foreach (DataRow row in getHomeData.Tables[0].Rows) {
                            homeExist = false;
                            foreach (CboItemOpus item in lstHome.Items) {
                                // Existing entries are compared by ID, so picking a home that is
                                // already listed does not add it twice.
                                if (item.ID == (int)(row["ActorID"])) {
                                    homeExist = true;
                                    break;
                                }
                            }
                            if (!homeExist) {
                                lstHome.Items.Add(new OPUS.UI.General.CboItemOpus((int.Parse(row["ActorID"].ToString())), row["DisplayedName"].ToString()));
                            }
                        }
                    }
                }
                // Runs only when Homes_ID is non-null. The button then follows the list count,
                // even when the pick was empty and chkHome was left unchanged.
                cmdDeleteHome.Enabled = (lstHome.Items.Count > 0);
            }
        }

        /// <summary>
        /// Removes the selected home, if any, and disables the delete button once the list is
        /// empty. With nothing selected, only the button state is rechecked.
        /// </summary>
        private void cmdDeleteHome_Click(object sender, EventArgs e) {
            try {
                if ((this.lstHome.SelectedIndex > -1)) {
                    this.lstHome.Items.Remove(this.lstHome.SelectedItem);
                }
                if ((this.lstHome.Items.Count <= 0)) {
                    cmdDeleteHome.Enabled = false;
                }
            } catch (Exception e1) {
                this.HandleError(e1);
            }
        }

        /// <summary>
        /// When the box is checked, the booking-model combo is filled first. The box is unchecked
        /// again if there are no models or the user answers No to the confirmation, which defaults
        /// to the second button. Unchecking raises this handler again with Checked false, which
        /// skips straight to the final line, so the combo ends up disabled on every path that
        /// clears the box.
        /// </summary>
        private void chkDemandBookingmodel_CheckedChanged(object sender, EventArgs e) {
            if (this.chkDemandBookingmodel.Checked) {
                this.FillCboRecallBookingModel(this.comboBookingModel);

                if (this.comboBookingModel.Items.Count == 0) {
                    OPUS.UI.General.UserMessage.ShowInformation(this, OPUS.Main.Properties.Resources.ForceBookingModel_NoBookingModels);
                    this.chkDemandBookingmodel.Checked = false;
                } else {
                    if (DialogResult.No == OPUS.UI.General.UserMessage.ShowQuestion(this, OPUS.Main.Properties.Resources.ForceBookingModelQuestion, MessageBoxDefaultButton.Button2)) {
                        this.chkDemandBookingmodel.Checked = false;
                    }
                }
            }
            this.comboBookingModel.Enabled = this.chkDemandBookingmodel.Checked;
        }
        /// <summary>
        /// Checking marketing consent locks six status filters to a fixed combination: deceased,
        /// active and registered-number are checked, while quitted, moved and
        /// registered-without-number are cleared. Unchecking only re-enables the six boxes and
        /// leaves the forced values in place.
        /// </summary>
        private void chkConsentToMarketing_CheckedChanged(object sender, EventArgs e) {
            if (chkConsentToMarketing.Checked == true) {
                chkDeceased.Enabled = false;
                chkActive.Enabled = false;
                chkRegNo.Enabled = false;
                chkQuitted.Enabled = false;
                chkMoved.Enabled = false;
                chkRegWithoutNo.Enabled = false;

                chkDeceased.Checked = true;
                chkActive.Checked = true;
                chkRegNo.Checked = true;
                chkQuitted.Checked = false;
                chkMoved.Checked = false;
                chkRegWithoutNo.Checked = false;
            } else {
                chkDeceased.Enabled = true;
                chkActive.Enabled = true;
                chkRegNo.Enabled = true;
                chkQuitted.Enabled = true;
                chkMoved.Enabled = true;
                chkRegWithoutNo.Enabled = true;
            }
        }
        /// <summary>
        /// On close, the form hands its IsStartedFrom flag to the global instance's minimize call,
        /// so that call can act on how the form was opened.
        /// </summary>
        private void frmArchiveList_FormClosed(object sender, FormClosedEventArgs e) {
            OpusGlobal.Instance().ElderixMinimizeOpusToTaskBar(this.IsStartedFromElderix);
        }
        /// <summary>
        /// Returns 26 before a fixed calendar year and 28 from that year on, based on the local
        /// clock's current year. The result can therefore change between runs without any code
        /// change.
        /// </summary>
        private short GetMaxAgeD3() {
            if (DateTime.Now.Year < 2025) {
                return 26;
            } else {
                return 28;
            }
        }

        /// <summary>
        /// The next-appointment date, the appointment type combo and the exclude option are enabled
        /// or disabled together to match the checkbox.
        /// </summary>
        private void chkNextAppointment_CheckedChanged(object sender, EventArgs e) {
            dtmNextAppointment.Enabled = chkNextAppointment.Checked;
            cboNextAppointmentType.Enabled = chkNextAppointment.Checked;
            chkExcludeAppointment.Enabled = chkNextAppointment.Checked;
        }
    }
}
