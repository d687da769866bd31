/*
 * Sets up the archive list grid once, when its layout is first initialized. It fixes grid-wide
 * behavior, adds unbound columns for values the bound data lacks, hides every column, and then
 * shows only the columns whose option checkboxes on the form are visible and checked. A running
 * position counter gives each shown column the next visible slot, so the order of the option
 * blocks is the left-to-right order of the columns. A second pass sets widths for the same option
 * groups; after it, the recall level and queue columns are appended and the recall provider choice
 * can hide recall columns again. The method reads the _initGrid flag but never sets it, and every
 * exception goes to HandleError.
 */
#region

using System;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using ColumnStyle = Infragistics.Win.UltraWinGrid.ColumnStyle;
using OPUS.UI.General;

#endregion

namespace OPUS.Main
{
    public partial class frmArchiveList : frmBase
    {
        /// <summary>
        /// Generate column headers and widths when the grid is not yet initialized
        /// </summary>
        private void gridList_InitializeLayout(object sender, InitializeLayoutEventArgs e)
        {
            // Every step runs inside one try block, so an exception from any line stops the
            // remaining steps and leaves the layout partly configured. One example is a combo
            // whose selected item is null, which makes the .ID access after the cast throw.
            try
            {
                // When _initGrid is true the event changes nothing, so an already configured
                // layout keeps its columns, positions and widths.
                if (!_initGrid)
                {
                    // ExtendLastColumn stretches the last visible column to the grid's width, so
                    // whichever column ends up last may be drawn wider than the width set for it
                    // below.
                    e.Layout.AutoFitStyle = AutoFitStyle.ExtendLastColumn;
                    // Cells can't be edited, and a click on any cell selects its whole row, so the
                    // grid works as a read-only list.
                    e.Layout.Override.AllowUpdate = DefaultableBoolean.False;
                    e.Layout.Override.CellClickAction = CellClickAction.RowSelect;
                    e.Layout.Override.RowSizing = RowSizing.AutoFixed;
                    // SortMulti lets header clicks sort by more than one column at once.
                    e.Layout.Override.HeaderClickAction = HeaderClickAction.SortMulti;

                    // Row selectors are turned off, and cells may wrap over several lines within
                    // automatically sized rows.
                    e.Layout.Override.RowSelectors = DefaultableBoolean.False;
                    e.Layout.Override.CellMultiLine = DefaultableBoolean.True;
                    // "d" is the .NET short date pattern, so birth dates show in the current
                    // culture's short date form with no time part.
                    e.Layout.Bands[0].Columns["BirthDate"].Format = "d";

                    // These keys are added as unbound columns with empty captions. Their cell
                    // values are not set by this method, and both are typed as strings.
                    e.Layout.Bands[0].Columns.Add("ShowHealthgroup", "");
                    e.Layout.Bands[0].Columns["ShowHealthgroup"].DataType = typeof(String);

                    e.Layout.Bands[0].Columns.Add("School", "");
                    e.Layout.Bands[0].Columns["School"].DataType = typeof(String);

                    // Rejected and Absent are drawn as check boxes, while Examined and Completed
                    // are plain unbound columns with resource captions.
                    e.Layout.Bands[0].Columns.Add("Rejected", Properties.Resources.frmArchiveList_ColRejected);
                    e.Layout.Bands[0].Columns["Rejected"].Style = ColumnStyle.CheckBox;

                    e.Layout.Bands[0].Columns.Add("Absent", Properties.Resources.frmArchiveList_ColAbsent);
                    e.Layout.Bands[0].Columns["Absent"].Style = ColumnStyle.CheckBox;

                    e.Layout.Bands[0].Columns.Add("Examined", Properties.Resources.frmArchiveList_ColExamined);
                    e.Layout.Bands[0].Columns.Add("Completed", Properties.Resources.frmArchiveList_ColCompleted);

                    // The oral-health index columns are right-aligned so their numbers line up on
                    // the last digit.
                    e.Layout.Bands[0].Columns.Add("OI", "OI");
                    e.Layout.Bands[0].Columns["OI"].CellAppearance.TextHAlign = HAlign.Right;
                    e.Layout.Bands[0].Columns.Add("CPITN", "CPITN");
                    e.Layout.Bands[0].Columns["CPITN"].CellAppearance.TextHAlign = HAlign.Right;
                    e.Layout.Bands[0].Columns.Add("BSI", "BSI");
                    e.Layout.Bands[0].Columns["BSI"].CellAppearance.TextHAlign = HAlign.Right;

                    e.Layout.Bands[0].Columns.Add("ST", "ST");
                    e.Layout.Bands[0].Columns["ST"].CellAppearance.TextHAlign = HAlign.Right;
                    e.Layout.Bands[0].Columns.Add("DT", "DT");
                    e.Layout.Bands[0].Columns["DT"].CellAppearance.TextHAlign = HAlign.Right;
                    e.Layout.Bands[0].Columns.Add("MT", "MT");
                    e.Layout.Bands[0].Columns["MT"].CellAppearance.TextHAlign = HAlign.Right;
                    e.Layout.Bands[0].Columns.Add("FT", "FT");
                    e.Layout.Bands[0].Columns["FT"].CellAppearance.TextHAlign = HAlign.Right;
                    e.Layout.Bands[0].Columns.Add("DMFT", "DMFT");
                    e.Layout.Bands[0].Columns["DMFT"].CellAppearance.TextHAlign = HAlign.Right;
                    e.Layout.Bands[0].Columns.Add("DMFST", "DMFST");
                    e.Layout.Bands[0].Columns["DMFST"].CellAppearance.TextHAlign = HAlign.Right;

                    // Every column of every band starts hidden, including the unbound columns just
                    // added. Each option block below only un-hides what it needs, so a column
                    // appears only if some block sets its Hidden to false.
                    foreach (UltraGridBand band in gridList.DisplayLayout.Bands)
                    {
                        foreach (UltraGridColumn column in band.Columns)
                        {
                            column.Hidden = true;
                        }
                    }

                    // i is the next free visible position. Each shown column takes i and then
                    // increments it, so a block's columns always follow those of earlier blocks.
                    var i = 0;
                    // After the loop these two lines change nothing. PostalCode is shown later
                    // only by the address option, and Address2 is never shown by this method.
                    e.Layout.Bands[0].Columns["PostalCode"].Hidden = true;
                    e.Layout.Bands[0].Columns["Address2"].Hidden = true;

                    // The four identity columns are always shown at positions 0 to 3, which leaves
                    // i at 4 for the first optional column.
                    e.Layout.Bands[0].Columns["EmployeeNo"].Hidden = false;
                    e.Layout.Bands[0].Columns["CustomerNo"].Hidden = false;
                    e.Layout.Bands[0].Columns["LastName"].Hidden = false;
                    e.Layout.Bands[0].Columns["FirstName"].Hidden = false;
                    e.Layout.Bands[0].Columns["EmployeeNo"].Header.VisiblePosition = i;
                    i++;
                    e.Layout.Bands[0].Columns["CustomerNo"].Header.VisiblePosition = i;
                    i++;
                    e.Layout.Bands[0].Columns["LastName"].Header.VisiblePosition = i;
                    i++;
                    e.Layout.Bands[0].Columns["FirstName"].Header.VisiblePosition = i;
                    i++;
                    // The provider caption comes straight from the resources, while the other
                    // three go through GetString with an English text as the second argument.
                    e.Layout.Bands[0].Columns["EmployeeNo"].Header.Caption = Properties.Resources.frmArchiveList_Provider;
                    e.Layout.Bands[0].Columns["CustomerNo"].Header.Caption = GetString("ResText_PatientNo", "Pat no", false);
                    e.Layout.Bands[0].Columns["LastName"].Header.Caption = GetString("ResText_LastName", "Last name", false);
                    e.Layout.Bands[0].Columns["FirstName"].Header.Caption = GetString("ResText_FirstName", "First name", false);

                    // For any actor other than ID 1, the company name follows the identity columns
                    // at position 4 and i moves to 5. For ID 1 the column stays hidden and i
                    // remains 4.
                    if (((CboItemOpus)cboActor.SelectedItem).ID != 1)
                    {
                        // Not patients
                        e.Layout.Bands[0].Columns["CompanyName"].Hidden = false;
                        e.Layout.Bands[0].Columns["CompanyName"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["CompanyName"].Header.Caption = GetString("ResText_CompanyName", "Company name", false);
                    }
                    // Unlike the other blocks, the social security number and birth date columns
                    // take the fixed position 5 and don't advance i. With actor ID 1 and both
                    // options checked, both are given 5, and the next counted column (Work, if
                    // phones are on) is given 4. Their places are therefore set apart from the
                    // counter.
                    if (chkSSN.Checked)
                    {
                        e.Layout.Bands[0].Columns["PersonalNo"].Hidden = false;
                        e.Layout.Bands[0].Columns["PersonalNo"].Header.VisiblePosition = 5;
                        e.Layout.Bands[0].Columns["PersonalNo"].Header.Caption = Properties.Resources.ResText_SSN_Short;
                    }
                    if (chkShowDateOfBirth.Checked)
                    {
                        e.Layout.Bands[0].Columns["BirthDate"].Hidden = false;
                        e.Layout.Bands[0].Columns["BirthDate"].Header.VisiblePosition = 5;
                        e.Layout.Bands[0].Columns["BirthDate"].Header.Caption = Properties.Resources.frmArchiveList_chkShowDateOfBirth;
                    }

                    // Work, Home and Mobile are placed as a group in that order. For example, from
                    // i = 5 they get positions 5, 6 and 7, and i ends at 8.
                    if (chkTel.Checked)
                    {
                        e.Layout.Bands[0].Columns["Work"].Hidden = false;
                        e.Layout.Bands[0].Columns["Home"].Hidden = false;
                        e.Layout.Bands[0].Columns["Mobile"].Hidden = false;
                        e.Layout.Bands[0].Columns["Work"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["Home"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["Mobile"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["Work"].Header.Caption = GetString("ResText_Work", "Work", false);
                        e.Layout.Bands[0].Columns["Home"].Header.Caption = GetString("ResText_Home", "Home", false);
                        e.Layout.Bands[0].Columns["Mobile"].Header.Caption = GetString("ResText_Mobile", "Mobile", false);
                    }
                    // An option whose checkbox is hidden is skipped even if it is checked, so a
                    // checked state left on a hidden control doesn't bring its columns back.
                    if (chkNextAppointment.Visible && chkNextAppointment.Checked)
                    {
                        e.Layout.Bands[0].Columns["BookingDate"].Hidden = false;
                        e.Layout.Bands[0].Columns["BookingDate"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["BookingDate"].Header.Caption = Properties.Resources.frmArchiveList_Appointment;
                        e.Layout.Bands[0].Columns["BookingEmployee"].Hidden = false;
                        e.Layout.Bands[0].Columns["BookingEmployee"].Header.VisiblePosition = i;
                        i++;
                        // The booking employee caption joins the appointment text and the provider
                        // text with one space.
                        e.Layout.Bands[0].Columns["BookingEmployee"].Header.Caption = Properties.Resources.frmArchiveList_Appointment + " " + Properties.Resources.frmArchiveList_Provider;
                    }
                    // Recall data shows seven columns at consecutive positions. RecallEmployeeNo
                    // and RecallBusinessName can be hidden again by the recall provider filter at
                    // the end of the method, and Level and QueueName are added only after the
                    // width pass.
                    if (chkRecallData.Visible && chkRecallData.Checked)
                    {
                        e.Layout.Bands[0].Columns["RecallEmployeeNo"].Hidden = false;
                        e.Layout.Bands[0].Columns["RecallBusinessName"].Hidden = false;
                        e.Layout.Bands[0].Columns["NextRecall"].Hidden = false;
                        e.Layout.Bands[0].Columns["RecallInterval"].Hidden = false;
                        e.Layout.Bands[0].Columns["BookingDuration"].Hidden = false;
                        e.Layout.Bands[0].Columns["SchedulerText"].Hidden = false;
                        e.Layout.Bands[0].Columns["RecallTag"].Hidden = false;

                        e.Layout.Bands[0].Columns["RecallEmployeeNo"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["RecallBusinessName"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["NextRecall"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["RecallInterval"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["BookingDuration"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["SchedulerText"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["RecallTag"].Header.VisiblePosition = i;
                        i++;

                        // All seven recall captions come from this form's resources, unlike the
                        // level and queue captions, which come from the scheduler resources.
                        e.Layout.Bands[0].Columns["RecallEmployeeNo"].Header.Caption = Properties.Resources.frmArchiveList_RecallProvider;
                        e.Layout.Bands[0].Columns["RecallBusinessName"].Header.Caption = Properties.Resources.frmArchiveList_RecallBusinessName;
                        e.Layout.Bands[0].Columns["NextRecall"].Header.Caption = Properties.Resources.frmArchiveList_NextRecall;
                        e.Layout.Bands[0].Columns["RecallInterval"].Header.Caption = Properties.Resources.frmArchiveList_RecallInterval;
                        e.Layout.Bands[0].Columns["BookingDuration"].Header.Caption = Properties.Resources.frmArchiveList_BookingDuration;
                        e.Layout.Bands[0].Columns["SchedulerText"].Header.Caption = Properties.Resources.frmArchiveList_SchedulerText;
                        e.Layout.Bands[0].Columns["RecallTag"].Header.Caption = Properties.Resources.frmArchiveList_RecallTag;
                    }
                    // Notes gets its position and caption here, but its width and column-level
                    // multi-line setting are applied in the width pass.
                    if (chkRecallNotes.Visible && chkRecallNotes.Checked)
                    {
                        e.Layout.Bands[0].Columns["Notes"].Hidden = false;
                        e.Layout.Bands[0].Columns["Notes"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["Notes"].Header.Caption = Properties.Resources.frmArchiveList_Notes;
                    }
                    // Email is un-hidden first but positioned last. Only the VisiblePosition
                    // assignments decide the order, which runs Address1, City, PostalCode, Email.
                    if (chkAddress.Checked)
                    {
                        e.Layout.Bands[0].Columns["Email"].Hidden = false;
                        e.Layout.Bands[0].Columns["Address1"].Hidden = false;
                        e.Layout.Bands[0].Columns["City"].Hidden = false;
                        e.Layout.Bands[0].Columns["PostalCode"].Hidden = false;
                        e.Layout.Bands[0].Columns["Address1"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["City"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["PostalCode"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["Email"].Header.VisiblePosition = i;
                        i++;
                        // Captions are set after the positions, and the order of caption lines has
                        // no effect on layout.
                        e.Layout.Bands[0].Columns["Email"].Header.Caption = GetString("ResText_Email", "Email", false);
                        e.Layout.Bands[0].Columns["Address1"].Header.Caption = GetString("ResText_Address", "Address", false);
                        e.Layout.Bands[0].Columns["City"].Header.Caption = GetString("ResText_City", "City", false);
                        e.Layout.Bands[0].Columns["PostalCode"].Header.Caption = GetString("ResText_PostalCode", "Postal", false);
                    }

                    // Profession is counted here, after the address block, even though its width
                    // is set earlier in the width pass than the address widths.
                    if (chkOccupation.Checked)
                    {
                        e.Layout.Bands[0].Columns["Profession"].Hidden = false;
                        e.Layout.Bands[0].Columns["Profession"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["Profession"].Header.Caption = Properties.Resources.frmArchiveList_Profession;
                    }
                    // School is the unbound string column added at the top. Its empty caption is
                    // replaced only when it is shown.
                    if (chkSchool.Visible && chkSchool.Checked)
                    {
                        e.Layout.Bands[0].Columns["School"].Hidden = false;
                        e.Layout.Bands[0].Columns["School"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["School"].Header.Caption = Properties.Resources.frmArchiveList_lblSchool_Text;
                    }
                    // The connected county column needs both the checkbox and a chosen county. A
                    // SelectedIndex of -1 means no county is selected, and then the column stays
                    // hidden even when checked.
                    if (chkConnectedCounties.Checked && cboConnectedCounties.SelectedIndex > -1)
                    {
                        e.Layout.Bands[0].Columns["ConnectedCounty"].Hidden = false;
                        e.Layout.Bands[0].Columns["ConnectedCounty"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["ConnectedCounty"].Header.Caption = Properties.Resources.frmArchiveList_lblConnectedCounty_Text;
                    }
                    // The home and section names are shown together, home first, each taking the
                    // next position.
                    if (chkHome.Visible && chkHome.Checked)
                    {
                        e.Layout.Bands[0].Columns["HomeName"].Hidden = false;
                        e.Layout.Bands[0].Columns["HomeName"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["HomeName"].Header.Caption = Properties.Resources.frmArchiveList_lblHome_Text;

                        e.Layout.Bands[0].Columns["SectionName"].Hidden = false;
                        e.Layout.Bands[0].Columns["SectionName"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["SectionName"].Header.Caption = Properties.Resources.frmArchiveList_lblSection_Text;
                    }

                    if (chkHealthgroup.Visible && chkHealthgroup.Checked)
                    {
                        e.Layout.Bands[0].Columns["ShowHealthGroup"].Hidden = false;
                        e.Layout.Bands[0].Columns["ShowHealthGroup"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["ShowHealthGroup"].Header.Caption = Properties.Resources.frmArchiveList_PatientGroup;
                    }

                    // The guardian captions are the relative text with "1" or "2" appended
                    // directly, with no space between.
                    if (chkRelative.Visible && chkRelative.Checked)
                    {
                        e.Layout.Bands[0].Columns["GuardianName1"].Hidden = false;
                        e.Layout.Bands[0].Columns["GuardianName1"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["GuardianName1"].Header.Caption = Properties.Resources.frmArchiveList_Relative + "1";
                        e.Layout.Bands[0].Columns["GuardianName2"].Hidden = false;
                        e.Layout.Bands[0].Columns["GuardianName2"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["GuardianName2"].Header.Caption = Properties.Resources.frmArchiveList_Relative + "2";
                    }
                    // The examination date comes before BWDate, and both get width 75 in the width
                    // pass.
                    if (chkLastExamBW.Visible && chkLastExamBW.Checked)
                    {
                        e.Layout.Bands[0].Columns["ExaminationDate"].Hidden = false;
                        e.Layout.Bands[0].Columns["BWDate"].Hidden = false;
                        e.Layout.Bands[0].Columns["ExaminationDate"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["BWDate"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["ExaminationDate"].Header.Caption = Properties.Resources.frmArchiveList_LastExam;
                        e.Layout.Bands[0].Columns["BWDate"].Header.Caption = Properties.Resources.frmArchiveList_LastBW;
                    }

                    // The oral-health option makes all thirteen unbound oral-health columns
                    // visible and places them in the order they were added above.
                    if (chkOralHealth.Visible && chkOralHealth.Checked)
                    {
                        e.Layout.Bands[0].Columns["Rejected"].Hidden = false;
                        e.Layout.Bands[0].Columns["Absent"].Hidden = false;
                        e.Layout.Bands[0].Columns["Examined"].Hidden = false;
                        e.Layout.Bands[0].Columns["Completed"].Hidden = false;
                        e.Layout.Bands[0].Columns["OI"].Hidden = false;
                        e.Layout.Bands[0].Columns["CPITN"].Hidden = false;
                        e.Layout.Bands[0].Columns["BSI"].Hidden = false;
                        e.Layout.Bands[0].Columns["ST"].Hidden = false;
                        e.Layout.Bands[0].Columns["DT"].Hidden = false;
                        e.Layout.Bands[0].Columns["MT"].Hidden = false;
                        e.Layout.Bands[0].Columns["FT"].Hidden = false;
                        e.Layout.Bands[0].Columns["DMFT"].Hidden = false;
                        e.Layout.Bands[0].Columns["DMFST"].Hidden = false;
                        e.Layout.Bands[0].Columns["Rejected"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["Absent"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["Examined"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["Completed"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["OI"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["CPITN"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["BSI"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["ST"].Header.VisiblePosition = i;
                        i++;
                        // ST through DMFST get the int data type only when this option is on, so
                        // their cells are typed as whole numbers. No data type is set for OI,
                        // CPITN or BSI here.
                        e.Layout.Bands[0].Columns["ST"].DataType = typeof(int);
                        e.Layout.Bands[0].Columns["DT"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["DT"].DataType = typeof(int);
                        e.Layout.Bands[0].Columns["MT"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["MT"].DataType = typeof(int);
                        e.Layout.Bands[0].Columns["FT"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["FT"].DataType = typeof(int);
                        e.Layout.Bands[0].Columns["DMFT"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["DMFT"].DataType = typeof(int);
                        e.Layout.Bands[0].Columns["DMFST"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["DMFST"].DataType = typeof(int);
                    }
                    // The overall risk column is placed first, followed by the four latest risk
                    // values in caries, periodontitis, technical and general order.
                    if (chkCPTG.Visible && chkCPTG.Checked)
                    {
                        e.Layout.Bands[0].Columns["Risk"].Hidden = false;
                        e.Layout.Bands[0].Columns["LastCariesRisk"].Hidden = false;
                        e.Layout.Bands[0].Columns["LastParodontitisRisk"].Hidden = false;
                        e.Layout.Bands[0].Columns["LastTechnicalRisk"].Hidden = false;
                        e.Layout.Bands[0].Columns["LastGeneralRisk"].Hidden = false;
                        e.Layout.Bands[0].Columns["Risk"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["LastCariesRisk"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["LastParodontitisRisk"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["LastTechnicalRisk"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["LastGeneralRisk"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["Risk"].Header.Caption = Properties.Resources.frmArchiveList_ColRisk;
                        e.Layout.Bands[0].Columns["LastCariesRisk"].Header.Caption = Properties.Resources.frmArchiveList_ColCaries;
                        e.Layout.Bands[0].Columns["LastParodontitisRisk"].Header.Caption = Properties.Resources.frmArchiveList_ColPeriodontitis;
                        e.Layout.Bands[0].Columns["LastTechnicalRisk"].Header.Caption = Properties.Resources.frmArchiveList_ColTechnical;
                        e.Layout.Bands[0].Columns["LastGeneralRisk"].Header.Caption = Properties.Resources.frmArchiveList_ColGeneral;
                    }
                    
                    // This option is gated on the group box's visibility instead of the checkbox's
                    // own. The caption is a fixed literal rather than a resource, and the width is
                    // set here instead of in the width pass.
                    if (grpAbonnemangsRisk.Visible && chkAbonnemangsRisk.Checked)
                    {
                        e.Layout.Bands[0].Columns["LastSubscriptionRisk"].Hidden = false;
                        e.Layout.Bands[0].Columns["LastSubscriptionRisk"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["LastSubscriptionRisk"].Header.Caption = "Abonnemangsrisk";
                        e.Layout.Bands[0].Columns["LastSubscriptionRisk"].Width = 50;
                    }
                    // This block follows the same inline pattern as the one above: a literal
                    // caption and a width of 50 set where the column is shown.
                    if (chkSTBPatientGroup.Visible && chkSTBPatientGroup.Checked)
                    {
                        e.Layout.Bands[0].Columns["STBPatientGroup_ID"].Hidden = false;
                        e.Layout.Bands[0].Columns["STBPatientGroup_ID"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["STBPatientGroup_ID"].Header.Caption = "STB Patientgrupp";
                        e.Layout.Bands[0].Columns["STBPatientGroup_ID"].Width = 50;
                    }
                    if (chkSIO.Visible && chkSIO.Checked)
                    {
                        // Columns for high cost patients
                        e.Layout.Bands[0].Columns["HighCostAmount"].Hidden = false;
                        // The amount is right-aligned like the other numeric columns. Both
                        // high-cost columns get width 110 inline, so they don't appear in the
                        // width pass.
                        e.Layout.Bands[0].Columns["HighCostAmount"].CellAppearance.TextHAlign = HAlign.Right;
                        e.Layout.Bands[0].Columns["HighCostAmount"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["HighCostAmount"].Header.Caption = Properties.Resources.frmArchiveList_ColHighCostAmount;
                        e.Layout.Bands[0].Columns["HighCostAmount"].Width = 110;
                        e.Layout.Bands[0].Columns["HighCostEndDateFormated"].Hidden = false;
                        e.Layout.Bands[0].Columns["HighCostEndDateFormated"].Header.VisiblePosition = i;
                        i++;
                        e.Layout.Bands[0].Columns["HighCostEndDateFormated"].Header.Caption = Properties.Resources.frmArchiveList_ColHighCostEndDate;
                        e.Layout.Bands[0].Columns["HighCostEndDateFormated"].Width = 110;
                    }
                    // This width pass repeats the conditions of the blocks above and sizes only
                    // columns those blocks showed. Any new option must be added in both places, or
                    // its columns are shown without a width set by this method.
                    e.Layout.Bands[0].Columns["EmployeeNo"].Width = 50;
                    e.Layout.Bands[0].Columns["CustomerNo"].Width = 75;
                    e.Layout.Bands[0].Columns["LastName"].Width = 120;
                    e.Layout.Bands[0].Columns["FirstName"].Width = 100;
                    // The actor check is repeated so the company width is set exactly when that
                    // column was made visible.
                    if (((CboItemOpus)cboActor.SelectedItem).ID != 1)
                    {
                        // Not patients
                        e.Layout.Bands[0].Columns["CompanyName"].Width = 150;
                    }

                    // The social security and birth date widths depend only on their checkboxes,
                    // just as their visibility above does.
                    if (chkSSN.Checked)
                    {
                        e.Layout.Bands[0].Columns["PersonalNo"].Width = 110;
                    }
                    if (chkShowDateOfBirth.Checked)
                    {
                        e.Layout.Bands[0].Columns["BirthDate"].Width = 94;
                    }
                    if (chkOccupation.Checked)
                    {
                        e.Layout.Bands[0].Columns["Profession"].Width = 150;
                    }
                    // Widths here are set in a different order from the display order. That makes
                    // no difference, because Width is set apart from VisiblePosition.
                    if (chkTel.Checked)
                    {
                        e.Layout.Bands[0].Columns["Work"].Width = 100;
                        e.Layout.Bands[0].Columns["Home"].Width = 100;
                        e.Layout.Bands[0].Columns["Mobile"].Width = 100;
                    }
                    // The address widths match the four columns the address block showed. Address2
                    // stays hidden and gets no width.
                    if (chkAddress.Checked)
                    {
                        e.Layout.Bands[0].Columns["Email"].Width = 150;
                        e.Layout.Bands[0].Columns["Address1"].Width = 150;
                        e.Layout.Bands[0].Columns["City"].Width = 110;
                        e.Layout.Bands[0].Columns["PostalCode"].Width = 70;
                    }
                    if (chkLastExamBW.Visible && chkLastExamBW.Checked)
                    {
                        e.Layout.Bands[0].Columns["ExaminationDate"].Width = 75;
                        e.Layout.Bands[0].Columns["BWDate"].Width = 75;
                    }

                    // The two booking columns share width 75, as do the examination and BW date
                    // columns.
                    if (chkNextAppointment.Visible && chkNextAppointment.Checked)
                    {
                        e.Layout.Bands[0].Columns["BookingDate"].Width = 75;
                        e.Layout.Bands[0].Columns["BookingEmployee"].Width = 75;
                    }

                    // The recall widths are set even if the provider filter below hides
                    // RecallEmployeeNo or RecallBusinessName afterwards.
                    if (chkRecallData.Visible && chkRecallData.Checked)
                    {
                        e.Layout.Bands[0].Columns["RecallEmployeeNo"].Width = 60;
                        e.Layout.Bands[0].Columns["RecallBusinessName"].Width = 120;
                        e.Layout.Bands[0].Columns["NextRecall"].Width = 75;
                        e.Layout.Bands[0].Columns["RecallInterval"].Width = 50;
                        e.Layout.Bands[0].Columns["BookingDuration"].Width = 50;
                        e.Layout.Bands[0].Columns["SchedulerText"].Width = 100;
                        e.Layout.Bands[0].Columns["RecallTag"].Width = 100;
                    }
                    if (chkRecallNotes.Visible && chkRecallNotes.Checked)
                    {
                        // Notes also gets multi-line cells at column level, on top of the
                        // layout-wide CellMultiLine setting made at the start.
                        e.Layout.Bands[0].Columns["Notes"].Width = 100;
                        e.Layout.Bands[0].Columns["Notes"].CellMultiLine = DefaultableBoolean.True;
                    }
                    if (chkRelative.Visible && chkRelative.Checked)
                    {
                        e.Layout.Bands[0].Columns["GuardianName1"].Width = 100;
                        e.Layout.Bands[0].Columns["GuardianName2"].Width = 100;
                    }
                    if (chkOralHealth.Visible && chkOralHealth.Checked)
                    {
                        // Two widths are used: w1 = 80 for Examined and Completed, and w2 = 48 for
                        // the other eleven oral-health columns, including the two check boxes.
                        var w1 = 80;
                        var w2 = 48;
                        e.Layout.Bands[0].Columns["Rejected"].Width = w2;
                        e.Layout.Bands[0].Columns["Absent"].Width = w2;
                        e.Layout.Bands[0].Columns["Examined"].Width = w1;
                        e.Layout.Bands[0].Columns["Completed"].Width = w1;
                        e.Layout.Bands[0].Columns["OI"].Width = w2;
                        e.Layout.Bands[0].Columns["CPITN"].Width = w2;
                        e.Layout.Bands[0].Columns["BSI"].Width = w2;
                        e.Layout.Bands[0].Columns["ST"].Width = w2;
                        e.Layout.Bands[0].Columns["DT"].Width = w2;
                        e.Layout.Bands[0].Columns["MT"].Width = w2;
                        e.Layout.Bands[0].Columns["FT"].Width = w2;
                        e.Layout.Bands[0].Columns["DMFT"].Width = w2;
                        e.Layout.Bands[0].Columns["DMFST"].Width = w2;
                    }
                    // Level and queue are appended after every other optional column, because i
                    // already counts all of them. For example, with only recall data on for actor
                    // ID 1, i is 11 here (4 identity + 7 recall), so Level takes 11 and QueueName
                    // 12. Both depend on their checkbox being visible, not checked.
                    if (chkRecallData.Visible && chkRecallData.Checked)
                    {
                        if (chkLevel.Visible)
                        {
                            // Unlike the earlier blocks, Level sets its width together with
                            // visibility and position instead of in the width pass.
                            e.Layout.Bands[0].Columns["Level"].Hidden = false;
                            e.Layout.Bands[0].Columns["Level"].Width = 60;
                            e.Layout.Bands[0].Columns["Level"].Header.VisiblePosition = i;
                            i++;
                            e.Layout.Bands[0].Columns["Level"].Header.Caption = UI.Scheduler.Properties.Resources.COL_RECALL_LEVEL;
                        }

                        if (chkQueue.Visible)
                        {
                            // QueueName takes the position after Level when both are shown, or
                            // Level's slot when Level's checkbox is hidden.
                            e.Layout.Bands[0].Columns["QueueName"].Hidden = false;
                            e.Layout.Bands[0].Columns["QueueName"].Width = 80;
                            e.Layout.Bands[0].Columns["QueueName"].Header.VisiblePosition = i;
                            i++;
                            e.Layout.Bands[0].Columns["QueueName"].Header.Caption = UI.Scheduler.Properties.Resources.COL_RECALL_QUEUE_CATEGORY;
                        }
                    }

                    // This filter applies only to actor ID 1 with the recall provider option
                    // checked. Provider combo ID 0 hides both recall provider columns, ID 1 hides
                    // the employee number, ID 2 hides the business name, and any other ID leaves
                    // both as set above. The positions of hidden columns are not handed to others,
                    // since i is not decreased.
                    if (chkRecallProvider.Checked && ((CboItemOpus)cboActor.SelectedItem).ID == 1)
                    {
                        if (((CboItemOpus)cboRecallProvider.SelectedItem).ID == 0)
                        {
                            e.Layout.Bands[0].Columns["RecallEmployeeNo"].Hidden = true;
                            e.Layout.Bands[0].Columns["RecallBusinessName"].Hidden = true;
                        }
                        else if (((CboItemOpus)cboRecallProvider.SelectedItem).ID == 1)
                        {
                            e.Layout.Bands[0].Columns["RecallEmployeeNo"].Hidden = true;
                        }
                        else if (((CboItemOpus)cboRecallProvider.SelectedItem).ID == 2)
                        {
                            e.Layout.Bands[0].Columns["RecallBusinessName"].Hidden = true;
                        }
                    }
                    // A single band and one row scroll region keep the grid a flat list, with no
                    // child bands and no split row scrolling.
                    e.Layout.ViewStyle = ViewStyle.SingleBand;
                    e.Layout.MaxRowScrollRegions = 1;
                    // Clearing first means the named appearances are added to an empty collection,
                    // so each key exists once with the colors below. VIP and UnverifiedGuardian
                    // share red, and AddressProtection is the orange of RGB 255, 153, 0. None of
                    // them is assigned to a row or cell in this method.
                    e.Layout.Appearances.Clear();
                    e.Layout.Appearances.Add("VIP").ForeColor = Color.Red;
                    e.Layout.Appearances.Add("AktivBeh").ForeColor = Color.Blue;
                    e.Layout.Appearances.Add("Locked").ForeColor = Color.Magenta;
                    e.Layout.Appearances.Add("AddressProtection").ForeColor = Color.FromArgb(255, 153, 0);
                    e.Layout.Appearances.Add("UnverifiedGuardian").ForeColor = Color.Red;
                }
            }
            catch (Exception ex)
            {
                // HandleError receives any exception from the layout steps. The event then returns
                // normally, keeping whatever settings were applied before the failure.
                HandleError(ex);
            }
        }
	}
}
