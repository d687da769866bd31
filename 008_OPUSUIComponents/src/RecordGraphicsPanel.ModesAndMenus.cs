/*
 * Sets which explorer bars, groups and menu items of the panel are visible for each display mode
 * and minor mode, and turns right-clicks and context-menu picks into events for the host.
 * SetDisplayMode is the entry point: it stores the mode pair, hides the bars, calls the Insert
 * methods that match the mode, then reapplies permissions and clears marked surfaces on the record
 * graphics. The Insert methods pad their groups with blank "Dummie" items once, then set
 * visibility mostly by item position, so they depend on the order of items in each group. Menu
 * handlers raise TreatmentSelected or FinanceSelected with an int array whose first element is a
 * code and whose later elements carry a variant, an action code and sometimes a flag.
 */
using Infragistics.Win.UltraWinExplorerBar;
using OPUS.BusinessLogic;
using OPUS.Main;
using OPUS.UI.General;
using System;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    /// <summary>
    /// This class houses the treatment code and record graphics panels.</summary>
    public partial class RecordGraphicsPanel : ctrlBase
    {
        /// <summary>
        /// Passes straight through to the record graphics UI and removes surface marks without
        /// changing the display mode.
        /// </summary>
        public void ClearMarkedSurfaces()
        {
            recordGraphics1.RecordGraphicsUI.ClearMarkedSurfaces();
        }

        /// <summary>
        /// Passes straight through to ClearGraphics on the record graphics UI.
        /// </summary>
        public void ClearGraphics()
        {
            recordGraphics1.RecordGraphicsUI.ClearGraphics();
        }

        /// <summary>
        /// Shows the status/diagnosis bar with its first group expanded, and also shows the bar of
        /// previous entries. Dental surgery mode hides item "20450" in group Previous2 and appends
        /// two blank items. Any other mode shows that item again.
        /// </summary>
        public void InsertStatus(MinorDisplayMode minerMode = MinorDisplayMode.None)
        {
            this.statusDiagnosisExplorerBar.Groups[0].Expanded = true;
            this.statusDiagnosisExplorerBar.Visible = true;
            this.previousExplorerBar.Visible = true;

            if (minerMode == MinorDisplayMode.DentalSurgery)
            {
                this.previousExplorerBar.Groups["Previous2"].Items["20450"].Visible = false;
                // The "Dummie0" test means the padding happens only once per control. The two
                // blanks stay in the group when later calls switch to another minor mode.
                if (!this.previousExplorerBar.Groups["Previous2"].Items.Exists("Dummie0"))
                {
                    for (int i = 0; i < 2; i++)
                    {
                        this.previousExplorerBar.Groups["Previous2"].Items.Add("Dummie" + i.ToString(), "");
                    }
                }
            }
            else
            {
                this.previousExplorerBar.Groups["Previous2"].Items["20450"].Visible = true;
            }
        }

        /// <summary>
        /// Shows the diagnosis group and sets visibility by position. Indexes 0 to 16 are handled
        /// by the mode branches, and index 17 is shown exactly when showPsychologistDiagnosisItem
        /// is true.
        /// </summary>
        public void InsertDiagnosis(bool showPsychologistDiagnosisItem = false,
            MinorDisplayMode minerMode = MinorDisplayMode.None)
        {

            // _allowCollapse is true only while the first group's Expanded flag is set. It is
            // reset to false before any item is touched.
            _allowCollapse = true;
            this.statusDiagnosisExplorerBar.Visible = true;

            this.statusDiagnosisExplorerBar.Groups[0].Expanded = true;

            _allowCollapse = false;
            // Sixteen blank items, Dummie0 to Dummie15, are appended on first use. The existence
            // check on Dummie0 keeps repeated mode switches from adding more.
            if (!this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Items.Exists("Dummie0"))
            {
                for (int i = 0; i < 16; i++)
                {
                    this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Items.Add("Dummie" + i.ToString(), "");
                }
            }

            // Setting index 17 before the branches means each branch only has to handle indexes 0
            // to 16.
            this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Items[17].Visible = showPsychologistDiagnosisItem;

            // The flag wins over minerMode. For example, with the flag on, only index 17 stays
            // visible. Dental surgery without the flag hides indexes 0 to 11 and shows 12 to 16.
            // Otherwise 0 to 16 are shown and 17 is hidden.
            if (showPsychologistDiagnosisItem)
            {
                for (int i = 0; i < 17; i++)
                {
                    this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Items[i].Visible = false;
                }
            }
            else if (minerMode == MinorDisplayMode.DentalSurgery)
            {
                for (int i = 0; i < 12; i++)
                {
                    this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Items[i].Visible = false;
                }

                for (int i = 12; i < 17; i++)
                {
                    this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Items[i].Visible = true;
                }
            }
            else
            {
                for (int i = 0; i < 17; i++)
                {
                    this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Items[i].Visible = true;
                }
            }
        }

        /// <summary>
        /// Shows the planned bar and sets visibility in its groups Planned1 and Planned2. Indexes 0
        /// to 16 are set by position, and the mode-specific exceptions are set by item key. Index
        /// 17 of Planned1 follows the psychologist flag, and index 16 of Planned1 is decided last
        /// by the build.
        /// </summary>
        public void InsertPlanned(
            bool showPsychologistPlannedItem = false,
            MinorDisplayMode minerMode = MinorDisplayMode.None)
        {
            this.plannedExplorerBar.Visible = true;

            // Only Planned1 is checked for Dummie0, so both groups are padded together on first
            // use. Planned1 gets 18 blanks numbered from 0, and Planned2 gets 18 blanks numbered
            // from 100.
            if (!this.plannedExplorerBar.Groups["Planned1"].Items.Exists("Dummie0"))
            {
                for (int i = 0; i < 18; i++)
                {
                    this.plannedExplorerBar.Groups["Planned1"].Items.Add("Dummie" + i.ToString(), "");
                }

                for (int i = 100; i < 118; i++)
                {
                    this.plannedExplorerBar.Groups["Planned2"].Items.Add("Dummie" + i.ToString(), "");
                }
            }

            this.plannedExplorerBar.Groups["Planned1"].Items[17].Visible = showPsychologistPlannedItem;


            // With the psychologist flag, positions 0 to 16 of both groups are hidden. Index 17 of
            // Planned2 is not touched by any branch.
            if (showPsychologistPlannedItem)
            {
                for (int i = 0; i < 17; i++)
                {
                    this.plannedExplorerBar.Groups["Planned1"].Items[i].Visible = false;
                    this.plannedExplorerBar.Groups["Planned2"].Items[i].Visible = false;
                }
            }
            else if (minerMode == MinorDisplayMode.DentalSurgery)
            {
                // Dental surgery first shows all 17 positions in both groups, then hides a fixed
                // list of keys. The show pass has to come first; without it, items hidden by an
                // earlier Economy or psychologist call would stay hidden.
                for (int i = 0; i < 17; i++)
                {
                    this.plannedExplorerBar.Groups["Planned1"].Items[i].Visible = true;
                    this.plannedExplorerBar.Groups["Planned2"].Items[i].Visible = true;
                }
                // Keyed lookups do not depend on position, so these items are hidden wherever they
                // sit in their group.
                this.plannedExplorerBar.Groups["Planned1"].Items["29600"].Visible = false;
                this.plannedExplorerBar.Groups["Planned1"].Items["29700"].Visible = false;
                this.plannedExplorerBar.Groups["Planned1"].Items["29800"].Visible = false;
                this.plannedExplorerBar.Groups["Planned1"].Items["25100"].Visible = false;
                this.plannedExplorerBar.Groups["Planned1"].Items["29850"].Visible = false;
                this.plannedExplorerBar.Groups["Planned1"].Items["26000"].Visible = false;
                this.plannedExplorerBar.Groups["Planned1"].Items["26100"].Visible = false;
                this.plannedExplorerBar.Groups["Planned1"].Items["24500"].Visible = false;
                this.plannedExplorerBar.Groups["Planned1"].Items["27500"].Visible = false;
                this.plannedExplorerBar.Groups["Planned1"].Items["25200"].Visible = false;
                this.plannedExplorerBar.Groups["Planned1"].Items["2500"].Visible = false;

                this.plannedExplorerBar.Groups["Planned2"].Items["29100"].Visible = false;
                this.plannedExplorerBar.Groups["Planned2"].Items["29400"].Visible = false;
                this.plannedExplorerBar.Groups["Planned2"].Items["26300"].Visible = false;
                this.plannedExplorerBar.Groups["Planned2"].Items["26600"].Visible = false;
                this.plannedExplorerBar.Groups["Planned2"].Items["26400"].Visible = false;
                this.plannedExplorerBar.Groups["Planned2"].Items["26500"].Visible = false;
                this.plannedExplorerBar.Groups["Planned2"].Items["26200"].Visible = false;
                this.plannedExplorerBar.Groups["Planned2"].Items["27000"].Visible = false;
                this.plannedExplorerBar.Groups["Planned2"].Items["24400"].Visible = false;
                this.plannedExplorerBar.Groups["Planned2"].Items["29200"].Visible = false;
                this.plannedExplorerBar.Groups["Planned2"].Items["28300"].Visible = false;
            }
            else if (minerMode == MinorDisplayMode.Economy)
            {
                // Economy takes the opposite approach to dental surgery. It hides positions 0 to
                // 16 in both groups, then shows only keys 25200 and 2500 in Planned1 and key 24100
                // in Planned2.
                for (int i = 0; i < 17; i++)
                {
                    this.plannedExplorerBar.Groups["Planned1"].Items[i].Visible = false;
                    this.plannedExplorerBar.Groups["Planned2"].Items[i].Visible = false;
                }
                this.plannedExplorerBar.Groups["Planned1"].Items["25200"].Visible = true;
                this.plannedExplorerBar.Groups["Planned1"].Items["2500"].Visible = true;
                this.plannedExplorerBar.Groups["Planned2"].Items["24100"].Visible = true;


            }
            else
            {
                // The default minor mode shows positions 0 to 16 in both groups.
                for (int i = 0; i < 17; i++)
                {
                    this.plannedExplorerBar.Groups["Planned1"].Items[i].Visible = true;
                    this.plannedExplorerBar.Groups["Planned2"].Items[i].Visible = true;
                }
            }
            // This runs after every branch and overrides it for index 16 of Planned1. In the
            // OpusClinic build that item is visible in every mode, psychologist and Economy
            // included. In any other build it is hidden in every mode.
            this.plannedExplorerBar.Groups["Planned1"].Items[16].Visible = this._opusBuild == OpusBuild.OpusClinic;
        }

        /// <summary>
        /// Follows the same pattern as InsertPlanned for groups Completed1 and Completed2. The
        /// dental surgery list here also hides keys "thdata" and 25200, and there is no build
        /// override for index 16.
        /// </summary>
        public void InsertCompleted(bool showPsychologistCompletedItem = false,
            MinorDisplayMode minerMode = MinorDisplayMode.None)
        {
            this.completedExplorerBar.Visible = true;
            // The day-note button depends only on the build: it is shown for OpusClinic and hidden
            // otherwise, whatever the mode flags.
            cmdDayNote.Visible = this._opusBuild == OpusBuild.OpusClinic;

            // Padding mirrors InsertPlanned: a single Dummie0 check in Completed1 guards both
            // groups, with Completed2 blanks numbered from 100.
            if (!this.completedExplorerBar.Groups["Completed1"].Items.Exists("Dummie0"))
            {
                for (int i = 0; i < 18; i++)
                {
                    this.completedExplorerBar.Groups["Completed1"].Items.Add("Dummie" + i.ToString(), "");
                }

                for (int i = 100; i < 118; i++)
                {
                    this.completedExplorerBar.Groups["Completed2"].Items.Add("Dummie" + i.ToString(), "");
                }
            }

            this.completedExplorerBar.Groups["Completed1"].Items[17].Visible = showPsychologistCompletedItem;

            // The psychologist flag takes priority over minerMode and hides positions 0 to 16 in
            // both groups.
            if (showPsychologistCompletedItem)
            {
                for (int i = 0; i < 17; i++)
                {
                    this.completedExplorerBar.Groups["Completed1"].Items[i].Visible = false;
                    this.completedExplorerBar.Groups["Completed2"].Items[i].Visible = false;
                }
            }
            else if (minerMode == MinorDisplayMode.DentalSurgery)
            {
                // All 17 positions are shown before any keys are hidden. This means that switching
                // away from Economy or psychologist mode does not leave items hidden.
                for (int i = 0; i < 17; i++)
                {
                    this.completedExplorerBar.Groups["Completed1"].Items[i].Visible = true;
                    this.completedExplorerBar.Groups["Completed2"].Items[i].Visible = true;
                }

                this.completedExplorerBar.Groups["Completed1"].Items["29600"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["29700"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["29800"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["25100"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["29850"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["26000"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["26100"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["24500"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["27500"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["thdata"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["2500"].Visible = false;
                this.completedExplorerBar.Groups["Completed1"].Items["25200"].Visible = false;

                this.completedExplorerBar.Groups["Completed2"].Items["29100"].Visible = false;
                this.completedExplorerBar.Groups["Completed2"].Items["29400"].Visible = false;
                this.completedExplorerBar.Groups["Completed2"].Items["26300"].Visible = false;
                this.completedExplorerBar.Groups["Completed2"].Items["26600"].Visible = false;
                this.completedExplorerBar.Groups["Completed2"].Items["26400"].Visible = false;
                this.completedExplorerBar.Groups["Completed2"].Items["26500"].Visible = false;
                this.completedExplorerBar.Groups["Completed2"].Items["26200"].Visible = false;
                this.completedExplorerBar.Groups["Completed2"].Items["27000"].Visible = false;
                this.completedExplorerBar.Groups["Completed2"].Items["24400"].Visible = false;
                this.completedExplorerBar.Groups["Completed2"].Items["29200"].Visible = false;
                this.completedExplorerBar.Groups["Completed2"].Items["28300"].Visible = false;
            }
            else if (minerMode == MinorDisplayMode.Economy)
            {
                // Economy mode is also forced by SetDisplayMode for DisplayMode.Economy. Among the
                // addressed items, it leaves only keys 25200 and 2500 in Completed1 and key 24100
                // in Completed2.
                for (int i = 0; i < 17; i++)
                {
                    this.completedExplorerBar.Groups["Completed1"].Items[i].Visible = false;
                    this.completedExplorerBar.Groups["Completed2"].Items[i].Visible = false;
                }
                this.completedExplorerBar.Groups["Completed1"].Items["25200"].Visible = true;
                this.completedExplorerBar.Groups["Completed1"].Items["2500"].Visible = true;
                this.completedExplorerBar.Groups["Completed2"].Items["24100"].Visible = true;


            }
            else
            {
                // The default minor mode shows positions 0 to 16 in both groups.
                for (int i = 0; i < 17; i++)
                {
                    this.completedExplorerBar.Groups["Completed1"].Items[i].Visible = true;
                    this.completedExplorerBar.Groups["Completed2"].Items[i].Visible = true;
                }
            }
        }

        /// <summary>
        /// Switches the panel to the economy layout. Every bar except the completed bar is hidden,
        /// along with the record graphics. The completed bar is moved to the status bar's left edge
        /// and given a fixed height of 95. SetDisplayMode calls this after InsertCompleted, so the
        /// completed bar is already visible and filtered.
        /// </summary>
        public void InsertEconomy(MinorDisplayMode minerMode = MinorDisplayMode.None)
        {
            this.plannedExplorerBar.Visible = false;
            this.previousExplorerBar.Visible = false;
            this.statusDiagnosisExplorerBar.Visible = false;
            this.recordGraphics1.Visible = false;

            this.completedExplorerBar.Left = statusDiagnosisExplorerBar.Left;
            this.completedExplorerBar.Height = 95;
        }

        /// <summary>
        /// Shows the Findings and Therapy groups of the status/diagnosis bar and turns on its
        /// default scrollbars.
        /// </summary>
        public void InsertFindings(MinorDisplayMode minerMode = MinorDisplayMode.None)
        {
            this.statusDiagnosisExplorerBar.Groups["Findings"].Visible = true;
            this.statusDiagnosisExplorerBar.Groups["Therapy"].Visible = true;
            this.statusDiagnosisExplorerBar.Scrollbars = ScrollbarStyle.Default;
        }

        /// <summary>
        /// Reapplies permissions without changing the display mode; SetDisplayMode ends with the
        /// same call.
        /// </summary>
        public void LoadFormProgramatically()
        {
            SetPermissions();
        }

        /// <summary>
        /// Passing true delegates to InsertFindings. Passing false hides both groups and removes
        /// the scrollbars, so the two paths toggle the same three settings.
        /// </summary>
        public void FindingsTherapyButtonsVisible(bool visible)
        {
            if (visible)
            {
                InsertFindings(MinorDisplayMode.None);
            }
            else
            {
                this.statusDiagnosisExplorerBar.Groups["Findings"].Visible = false;
                this.statusDiagnosisExplorerBar.Groups["Therapy"].Visible = false;
                this.statusDiagnosisExplorerBar.Scrollbars = ScrollbarStyle.None;
            }
        }

        // The explorer bars is design to be able to display several combinations and 
        // sections on the screen. This is a convenience method which inserts the sections
        // correct sections to the bars for the different modes.
        public void SetDisplayMode(DisplayMode mode, MinorDisplayMode minerMode = MinorDisplayMode.None)
        {
            // A call with the same mode pair returns before doing any work, so permissions are not
            // reapplied and marked surfaces are not cleared. A change in minerMode alone is enough
            // to trigger the full rebuild.
            if (mode == this._displayMode && minerMode == this._minerDisplayMode)
            {
                return;
            }

            this._displayMode = mode;
            this._minerDisplayMode = minerMode;

            // Bars are hidden first, so each case only has to show what its mode needs. Each
            // Insert method sets Visible to true on its own bars.
            this.HideBars();

            // For example, Planned with DentalSurgery shows diagnosis indexes 12 to 16. It then
            // shows the planned bar with all positions visible except the dental key list, and
            // finally sets Planned1 index 16 by build.
            switch (mode)
            {
                case DisplayMode.Status:
                    this.InsertStatus(minerMode);
                    this.InsertDiagnosis(minerMode: minerMode);
                    break;
                case DisplayMode.Diagnosis:
                // Diagnosis, Completed and Findings all produce the same layout: the diagnosis
                // group plus the completed bar.
                case DisplayMode.Completed:
                case DisplayMode.Findings:
                    this.InsertDiagnosis(minerMode: minerMode);
                    this.InsertCompleted(minerMode: minerMode);
                    break;
                // Psychologist modes pass true to both calls, so among the addressed items only
                // the psychologist items stay visible.
                case DisplayMode.PsychologistDiagnosis:
                case DisplayMode.PsychologistCompleted:
                    this.InsertDiagnosis(true, minerMode);
                    this.InsertCompleted(true, minerMode);
                    break;
                case DisplayMode.Planned:
                    this.InsertDiagnosis(minerMode: minerMode);
                    this.InsertPlanned(minerMode: minerMode);
                    break;
                case DisplayMode.PsychologistPlanned:
                    this.InsertDiagnosis(true, minerMode);
                    this.InsertPlanned(true, minerMode);
                    break;
                // For the completed bar, Economy ignores the caller's minerMode and always passes
                // MinorDisplayMode.Economy. InsertEconomy must run afterwards so it can reposition
                // the bar that InsertCompleted has just made visible.
                case DisplayMode.Economy:
                    this.InsertCompleted(false, MinorDisplayMode.Economy);
                    this.InsertEconomy();
                    break;
                // Any mode not listed above gets only the status layout.
                default:
                    this.InsertStatus(minerMode);
                    break;
            }

            // Permissions are applied after the Insert calls because those calls have just changed
            // visibility.
            SetPermissions();

            // After each actual mode change, marks from the previous mode are cleared and the
            // graphics are redrawn.
            this.RecordGraphics.RecordGraphicsUI.ClearMarkedSurfaces();
            this.RecordGraphics.Refresh();
        }

        /// <summary>
        /// Right-clicks on the status/diagnosis bar are forwarded as item clicks when the pointer
        /// last entered a selectable explorer bar item. The location is stored on every click,
        /// whatever the button.
        /// </summary>
        private void statusDiagnosisExplorerBar_MouseClick(object sender,
            MouseEventArgs e)
        {
            _mouseLocation = e.Location;

            // The sender type test protects the cast. Left clicks and other buttons stop after the
            // location is stored.
            if (e.Button == MouseButtons.Right && sender is UltraExplorerBar)
            {
                UltraExplorerBar eBar = (UltraExplorerBar)sender;
                // The item comes from the UI element the mouse last entered, not from a hit test
                // at e.Location. If no element was entered, item stays null and nothing is
                // forwarded.
                Infragistics.Win.UIElement uiElement =
                    eBar.UIElement.LastElementEntered;
                Infragistics.Shared.ISelectableItem item = null;
                if (uiElement != null)
                    item = uiElement.SelectableItem;

                if (item is UltraExplorerBarItem && item.IsSelectable)
                {
                    // This bar forwards to rightExplorerBar_ItemClick, while the planned and
                    // completed bars forward to leftExplorerBar_ItemClick.
                    rightExplorerBar_ItemClick(sender, new ItemEventArgs((UltraExplorerBarItem)item), e);
                }
            }
        }

        /// <summary>
        /// Handles right-clicks like the status/diagnosis bar, but also makes the item under the
        /// stored location the active item. That hit test must find an item before anything is
        /// forwarded.
        /// </summary>
        private void plannedExplorerBar_MouseClick(object sender, MouseEventArgs e)
        {
            _mouseLocation = e.Location;

            if (e.Button == MouseButtons.Right && sender is UltraExplorerBar)
            {
                UltraExplorerBar eBar = (UltraExplorerBar)sender;
                Infragistics.Win.UIElement uiElement =
                    eBar.UIElement.LastElementEntered;
                Infragistics.Shared.ISelectableItem item = null;
                if (uiElement != null)
                {
                    item = uiElement.SelectableItem;
                    // ActiveItem is set from a hit test at the click point, which can differ from
                    // the last-entered element. The forwarded item is still the last-entered one.
                    eBar.ActiveItem = eBar.ItemFromPoint(_mouseLocation);
                }

                if (item is UltraExplorerBarItem && eBar.ActiveItem != null && item.IsSelectable)
                {
                    leftExplorerBar_ItemClick(sender, new ItemEventArgs((UltraExplorerBarItem)item), e);
                }
            }
        }

        /// <summary>
        /// Does the same as plannedExplorerBar_MouseClick, applied to the completed bar.
        /// </summary>
        private void completedExplorerBar_MouseClick(object sender, MouseEventArgs e)
        {
            _mouseLocation = e.Location;

            if (e.Button == MouseButtons.Right && sender is UltraExplorerBar)
            {
                UltraExplorerBar eBar = (UltraExplorerBar)sender;
                Infragistics.Win.UIElement uiElement =
                    eBar.UIElement.LastElementEntered;
                Infragistics.Shared.ISelectableItem item = null;
                if (uiElement != null)
                {
                    item = uiElement.SelectableItem;
                    eBar.ActiveItem = eBar.ItemFromPoint(_mouseLocation);
                }

                if (item is UltraExplorerBarItem && eBar.ActiveItem != null && item.IsSelectable)
                {
                    leftExplorerBar_ItemClick(sender, new ItemEventArgs((UltraExplorerBarItem)item), e);
                }
            }

        }

        /// <summary>
        /// Each caries entry raises TreatmentSelected with three values: code 10000, a variant from
        /// 1 to 5 matching the menu item, and action code 2. Nothing is raised when no handler is
        /// attached.
        /// </summary>
        private void mnuCaries1_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 10000, 1, actionCode };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuCaries2_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 10000, 2, actionCode };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuCaries3_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 10000, 3, actionCode };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuCaries4_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 10000, 4, actionCode };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuCaries5_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 10000, 5, actionCode };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }
        /// <summary>
        /// The secondary entry uses the same code and action with variant 6.
        /// </summary>
        private void mnuCariesSecondary_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 10000, 6, actionCode };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        /// <summary>
        /// The green variants send the same first three values as mnuCaries3 to mnuCaries5, plus a
        /// fourth element of 1. Handlers therefore receive arrays of length 3 or 4.
        /// </summary>
        private void mnuGreenCaries3_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 10000, 3, actionCode, 1 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuGreenCaries4_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 10000, 4, actionCode, 1 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuGreenCaries5_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 10000, 5, actionCode, 1 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuRootCaries_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// From here on, entries send four values: their own code, a variant that is mostly 0,
        /// action code 2 and a trailing 0.
        /// </summary>
        private void mnuPulpa_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 12401, 0, actionCode, 0 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuNecrosis_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 12402, 0, actionCode, 0 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuApical_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 12403, 0, actionCode, 0 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuOtherEndo_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            // This entry uses code 12400 with variant 4, instead of its own code as 12401 to 12403
            // do.
            int[] codeArray = { 12400, 4, actionCode, 0 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuHypomineralisation_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 11003, 0, actionCode, 0 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        /// <summary>
        /// The five erosion entries share AddErosionRow and differ only in the variant, from 0 to
        /// 4.
        /// </summary>
        private void mnuErosion_Click(object sender, EventArgs e)
        {
            AddErosionRow(sender, 0);
        }

        private void mnuErosion1_Click(object sender, EventArgs e)
        {
            AddErosionRow(sender, 1);
        }

        private void mnuErosion2_Click(object sender, EventArgs e)
        {
            AddErosionRow(sender, 2);
        }
        private void mnuErosion3_Click(object sender, EventArgs e)
        {
            AddErosionRow(sender, 3);
        }
        private void mnuErosion4_Click(object sender, EventArgs e)
        {
            AddErosionRow(sender, 4);
        }

        /// <summary>
        /// Builds the array {11004, codeX, 2, 0}. For example, mnuErosion3 sends {11004, 3, 2, 0}.
        /// </summary>
        private void AddErosionRow(object sender, int codeX)
        {
            int actionCode = 2;
            int[] codeArray = { 11004, codeX, actionCode, 0 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuAtrission_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 11005, 0, actionCode, 0 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        private void mnuAbrasion_Click(object sender, EventArgs e)
        {
            int actionCode = 2;
            int[] codeArray = { 11006, 0, actionCode, 0 };

            if (TreatmentSelected != null)
            {
                TreatmentSelected(sender, codeArray);
            }
        }

        /// <summary>
        /// TeethSetSelected receives 20 before the graphics switch to milk teeth, so handlers run
        /// before the drawing changes.
        /// </summary>
        private void milksetToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (this.TeethSetSelected != null)
            {
                this.TeethSetSelected(20);
            }

            this.RecordGraphics.RecordGraphicsUI.InsertMilkTeeth();
        }

        /// <summary>
        /// The three permanent menu items are identified by Equals on the sender, and all make the
        /// same InsertPermanentTeeth call with no count. No TeethSetSelected event is raised here,
        /// and any other sender does nothing.
        /// </summary>
        private void permanentToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (sender.Equals(this.permanent28ToolStripMenuItem))
            {
                this.RecordGraphics.RecordGraphicsUI.InsertPermanentTeeth();
            }
            else if (sender.Equals(this.permanent32ToolStripMenuItem))
            {
                this.RecordGraphics.RecordGraphicsUI.InsertPermanentTeeth();
            }
            else if (sender.Equals(this.permanent20ToolStripMenuItem))
            {
                this.RecordGraphics.RecordGraphicsUI.InsertPermanentTeeth();
            }
        }


        /// <summary>
        /// Sends code 2500 with variant 3 through FinanceSelected.
        /// </summary>
        private void toolStripMenuItemGebyr_Click(object sender, EventArgs e)
        {
            FinanceSelected(sender, new int[] { 2500, 3 });
        }

        /// <summary>
        /// Sends the same code 2500 with variant 1 through FinanceSelected.
        /// </summary>
        private void toolStripMenuItemRenter_Click(object sender, EventArgs e)
        {
            FinanceSelected(sender, new int[] { 2500, 1 });
        }

        /// <summary>
        /// The day note sends three values: code 24600, variant 0 and action code 4 instead of the
        /// 2 used by the menu handlers. The array is built only when a handler is attached.
        /// </summary>
        private void cmdDayNote_Click(object sender, EventArgs e)
        {
            if (TreatmentSelected != null)
            {
                int[] codeArray = { 24600, 0, 4 };
                TreatmentSelected(sender, codeArray);
            }
        }

    }
}
