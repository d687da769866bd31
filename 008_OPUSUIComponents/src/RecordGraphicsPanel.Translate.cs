/*
 * Sets the text of the record panel's four explorer bars, several context-menu items and the
 * day-note button from the component's resource strings. Translate finds each group and item by
 * its designer key and splits a code resource into caption and tooltip with Functions.GetLeftText
 * and GetRightText. It then rewrites any caption in the four bars that starts with "X-Ray" or
 * "Examination". Next it captions the graphics menus, where _opusBuild picks fixed or resource
 * caries wording, and then the day-note button. One try block covers all steps, and defining TRACE
 * keeps the catch's Trace.WriteLine compiled whatever the project symbols are.
 */
#define TRACE
#define DEBUG
using System;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using OPUS.General;
using OPUS.UI.General;
using Infragistics.Win.UltraWinExplorerBar;

namespace OPUS.UI.Components
{
	public partial class RecordGraphicsPanel : ctrlBase
    {

        #region --- Methods --- 

        #region -- Translate --

        /// <summary>
        /// Sets every caption and tooltip on the four explorer bars, the graphics menu and the
        /// journal-note button from the current resource culture. All work runs inside one try
        /// block, so if any step throws, every assignment after it is skipped: those captions keep
        /// whatever text they had before, and the error is only traced and passed to HandleError.
        /// </summary>
        private void Translate() {
            // Every group and item below is reached through a string key that must match the key
            // given in the designer. A mistyped or renamed key fails at its line, and through the
            // shared catch every later caption stays untranslated. The click handlers read these
            // same item keys as codes or names, so a key change must be made in the designer, here
            // and in the handlers' comparisons together.
            try {
                #region --- Status ---

                // Diagnosis group

                statusDiagnosisExplorerBar.Groups["Findings"].Text     = OPUS.UI.Components.Properties.Resources.grpFindings;
                // The Therapy and Findings headings are written here and again at the head of
                // their own sections from the same resources. The second writes give the same
                // text, but if either heading is moved to another resource, both places must
                // change or the later write wins.
                statusDiagnosisExplorerBar.Groups["Therapy"].Text      = OPUS.UI.Components.Properties.Resources.grpTherapy;
                // In the left-click handlers the group key "Diagnosis" maps to record type 2, so
                // every item in this group is reported with 2 in the third slot of the event
                // array.
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Text    = OPUS.UI.Components.Properties.Resources.grpDiagnosis;

                // Each code resource holds both the caption and the tooltip in one string.
                // GetLeftText takes the caption part and GetRightText takes the tooltip part, so
                // both lines of a pair must name the same resource.
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10500"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code10500);
                // Item 10500 gets this same pair again lower in the Diagnosis list. If the two
                // lines ever name different resources, the later one decides what is shown.
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10500"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code10500);
                // The left-click handlers compare the parsed key with 10000, but the right-click
                // handler compares the key string with "10000". A key such as "010000" would
                // therefore open the caries menu on a left click but not on a right click, so this
                // key must stay exactly "10000".
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10000"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code10000);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10000"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code10000);
                // "defect" is a name key, so the left-click handlers leave its code at 0 and open
                // ctxDefect instead of raising a selection event. Its text comes from
                // code11000_Defect, while item 11000 below reads the separate code11000 resource.
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["defect"].Text            = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code11000_Defect);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["defect"].ToolTipText     = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code11000_Defect);

                // Items 11001 and 11002 each read the resource with their own number, so their
                // wording can be edited without touching item 11000.
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["11001"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code11001);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["11001"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code11001);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["11002"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code11002);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["11002"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code11002);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["11000"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code11000);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["11000"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code11000);
                // All three click handlers open ctxEndo for key 12400 instead of reporting it, so
                // this caption labels a menu opener. The endo entries mnuNecrosis, mnuApical,
                // mnuPulpa and mnuOtherEndo get their captions later, in the graphics menu
                // section, from the mnuEndo_ resources.
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12400"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12400);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12400"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12400);
                // Items 10600, 10400 and 10700 each read the resource of their own number. Worked
                // example: a left click on 10600 whose Tag is "15" reports { 10600, 15, 2 } once
                // CheckForIllegalSurfaces accepts 10600. With an empty Tag the middle slot is 0.
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10600"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code10600);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10600"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code10600);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10400"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code10400);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10400"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code10400);
                // This repeats the 10500 pair set at the top of the group, from the same resource,
                // so it rewrites identical text.
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10500"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code10500);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10500"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code10500);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10700"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code10700);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["10700"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code10700);

                // Items 12000 to 12600 complete the Diagnosis group, each from its own numbered
                // resource. A right click on any of them reports type 2, because the right-click
                // handler takes the type from the bar name statusDiagnosisExplorerBar, not from
                // the group key.
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12000"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12000);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12000"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12000);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12100"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12100);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12100"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12100);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12150"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12150);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12150"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12150);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12200"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12200);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12200"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12200);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12300"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12300);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12300"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12300);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12500"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12500);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12500"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12500);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12600"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12600);
                statusDiagnosisExplorerBar.Groups["Diagnosis"].Items["12600"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12600);

                // Findings group

                statusDiagnosisExplorerBar.Groups["Findings"].Text     = OPUS.UI.Components.Properties.Resources.grpFindings;

                // Findings items report type 6 on a left click, where the group key decides, but
                // type 2 on a right click, where the bar name decides. The same item therefore
                // reaches listeners with different categories depending on the mouse button.
                statusDiagnosisExplorerBar.Groups["Findings"].Items["30000"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code30000);
                statusDiagnosisExplorerBar.Groups["Findings"].Items["30000"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code30000);
                // The item key and the resource name need not match. Findings items 30001 and
                // 30002 show the wording of diagnosis codes 12400 and 12300. Renaming a resource
                // means checking every item that reuses it, not only the one with the same number.
                statusDiagnosisExplorerBar.Groups["Findings"].Items["30001"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12400);
                statusDiagnosisExplorerBar.Groups["Findings"].Items["30001"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12400);
                statusDiagnosisExplorerBar.Groups["Findings"].Items["30002"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12300);
                statusDiagnosisExplorerBar.Groups["Findings"].Items["30002"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12300);

                // Therapy group

                statusDiagnosisExplorerBar.Groups["Therapy"].Text      = OPUS.UI.Components.Properties.Resources.grpTherapy;

                // Therapy items reuse the findings wording: 30100 uses code30000, 30101 uses
                // code12400 and 30102 uses code12300. Changing one of those resources changes all
                // three groups.
                statusDiagnosisExplorerBar.Groups["Therapy"].Items["30100"].Text               = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code30000);
                // Therapy items follow the same split as Findings: type 8 from the group key on a
                // left click, type 2 from the bar name on a right click.
                statusDiagnosisExplorerBar.Groups["Therapy"].Items["30100"].ToolTipText        = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code30000);
                statusDiagnosisExplorerBar.Groups["Therapy"].Items["30101"].Text               = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12400);
                statusDiagnosisExplorerBar.Groups["Therapy"].Items["30101"].ToolTipText        = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12400);
                statusDiagnosisExplorerBar.Groups["Therapy"].Items["30102"].Text               = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code12300);
                statusDiagnosisExplorerBar.Groups["Therapy"].Items["30102"].ToolTipText        = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code12300);
                #endregion

                #region --- Planned ---

                // Only the first group of the planned bar gets a heading. Items in both Planned1
                // and Planned2 are looked up by code key, so an item moved to the other group in
                // the designer must be moved here too.
                plannedExplorerBar.Groups["Planned1"].Text                          = OPUS.UI.Components.Properties.Resources.grpPlanned;
                // The left-click handlers map both Planned1 and Planned2 to type 3, and the
                // right-click handler gives 3 to any item of plannedExplorerBar. Moving an item
                // between the two groups therefore changes only how it is looked up here, not what
                // is reported.
                plannedExplorerBar.Groups["Planned1"].Items["24000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24000);
                plannedExplorerBar.Groups["Planned1"].Items["24000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24000);
                // The 25500 and 24000 pairs are also what the closing loop writes onto captions
                // starting with "X-Ray" or "Examination". If one of these resources' own captions
                // starts with those words, the loop rewrites that item with the identical pair and
                // nothing visibly changes.
                plannedExplorerBar.Groups["Planned1"].Items["25500"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code25500);
                plannedExplorerBar.Groups["Planned1"].Items["25500"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code25500);
                // Planned1 and Planned2 items are interleaved in this list. The order of these
                // assignments has no effect on the display order, which comes from the designer.
                plannedExplorerBar.Groups["Planned2"].Items["28000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code28000);
                // 28000 sits in Planned2 here and in Completed2 in the completed bar. The two bars
                // keep each code under the same group number.
                plannedExplorerBar.Groups["Planned2"].Items["28000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code28000);
                // For a numeric key the left-click handlers put the parsed key itself in the first
                // slot of the array they report. Worked example: clicking 24200 in Planned1 with
                // an empty Tag reports { 24200, 0, 3 }, provided the surface check passes.
                plannedExplorerBar.Groups["Planned1"].Items["24200"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24200);
                plannedExplorerBar.Groups["Planned1"].Items["24200"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24200);
                plannedExplorerBar.Groups["Planned1"].Items["24300"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24300);
                plannedExplorerBar.Groups["Planned1"].Items["24300"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24300);
                plannedExplorerBar.Groups["Planned1"].Items["25000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code25000);
                plannedExplorerBar.Groups["Planned1"].Items["25000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code25000);
                plannedExplorerBar.Groups["Planned1"].Items["29600"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29600);
                plannedExplorerBar.Groups["Planned1"].Items["29600"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29600);
                plannedExplorerBar.Groups["Planned1"].Items["29700"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29700);
                plannedExplorerBar.Groups["Planned1"].Items["29700"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29700);
                plannedExplorerBar.Groups["Planned1"].Items["29800"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29800);
                plannedExplorerBar.Groups["Planned1"].Items["29800"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29800);
                plannedExplorerBar.Groups["Planned1"].Items["25100"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code25100);
                plannedExplorerBar.Groups["Planned1"].Items["25100"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code25100);
                plannedExplorerBar.Groups["Planned2"].Items["28200"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code28200);
                plannedExplorerBar.Groups["Planned2"].Items["28200"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code28200);
                plannedExplorerBar.Groups["Planned1"].Items["29850"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29850);
                plannedExplorerBar.Groups["Planned1"].Items["29850"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29850);
                plannedExplorerBar.Groups["Planned1"].Items["26000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26000);
                plannedExplorerBar.Groups["Planned1"].Items["26000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26000);
                plannedExplorerBar.Groups["Planned1"].Items["26100"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26100);
                plannedExplorerBar.Groups["Planned1"].Items["26100"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26100);
                // Planned2 items such as 29400 are looked up through "Planned2". Writing them
                // through "Planned1" would fail the lookup and, through the shared catch, end the
                // whole method early.
                plannedExplorerBar.Groups["Planned2"].Items["29400"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29400);
                plannedExplorerBar.Groups["Planned2"].Items["29400"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29400);
                plannedExplorerBar.Groups["Planned2"].Items["26300"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26300);
                plannedExplorerBar.Groups["Planned2"].Items["26300"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26300);
                plannedExplorerBar.Groups["Planned2"].Items["26600"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26600);
                plannedExplorerBar.Groups["Planned2"].Items["26600"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26600);
                plannedExplorerBar.Groups["Planned2"].Items["26400"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26400);
                plannedExplorerBar.Groups["Planned2"].Items["26400"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26400);
                plannedExplorerBar.Groups["Planned2"].Items["26500"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26500);
                plannedExplorerBar.Groups["Planned2"].Items["26500"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26500);
                plannedExplorerBar.Groups["Planned1"].Items["24500"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24500);
                plannedExplorerBar.Groups["Planned1"].Items["24500"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24500);
                plannedExplorerBar.Groups["Planned1"].Items["25200"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code25200);
                plannedExplorerBar.Groups["Planned1"].Items["25200"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code25200);
                plannedExplorerBar.Groups["Planned2"].Items["26200"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26200);
                plannedExplorerBar.Groups["Planned2"].Items["26200"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26200);
                plannedExplorerBar.Groups["Planned2"].Items["27000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code27000);
                plannedExplorerBar.Groups["Planned2"].Items["27000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code27000);
                plannedExplorerBar.Groups["Planned2"].Items["24400"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24400);
                plannedExplorerBar.Groups["Planned2"].Items["24400"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24400);
                plannedExplorerBar.Groups["Planned2"].Items["28100"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code28100);
                plannedExplorerBar.Groups["Planned2"].Items["28100"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code28100);
                plannedExplorerBar.Groups["Planned2"].Items["29000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29000);
                plannedExplorerBar.Groups["Planned2"].Items["29000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29000);
                plannedExplorerBar.Groups["Planned2"].Items["29100"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29100);
                plannedExplorerBar.Groups["Planned2"].Items["29100"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29100);
                plannedExplorerBar.Groups["Planned2"].Items["29200"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29200);
                plannedExplorerBar.Groups["Planned2"].Items["29200"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29200);
                plannedExplorerBar.Groups["Planned1"].Items["27500"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code27500);
                plannedExplorerBar.Groups["Planned1"].Items["27500"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code27500);
                plannedExplorerBar.Groups["Planned2"].Items["24100"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24100);
                plannedExplorerBar.Groups["Planned2"].Items["24100"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24100);
                plannedExplorerBar.Groups["Planned2"].Items["28150"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code28150);
                plannedExplorerBar.Groups["Planned2"].Items["28150"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code28150);
                // 28300 closes the planned list. This method names no "thdata" or "2500" item in
                // the planned bar; both appear only in the completed bar's list.
                plannedExplorerBar.Groups["Planned2"].Items["28300"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code28300);
                plannedExplorerBar.Groups["Planned2"].Items["28300"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code28300);

                #endregion

                #region --- Completed ---

                // As with the planned bar, only Completed1 gets a heading, and each item must be
                // addressed through the group it actually sits in.
                completedExplorerBar.Groups["Completed1"].Text                          = OPUS.UI.Components.Properties.Resources.grpCompleted;
                // The completed bar is given every code the planned bar is given, each under the
                // matching group number and from the same resource, plus the items "thdata" and
                // "2500". Both Completed groups report type 4, by group key on a left click and by
                // the bar name completedExplorerBar on a right click.
                completedExplorerBar.Groups["Completed1"].Items["24000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24000);
                completedExplorerBar.Groups["Completed1"].Items["24000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24000);
                completedExplorerBar.Groups["Completed1"].Items["25500"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code25500);
                completedExplorerBar.Groups["Completed1"].Items["25500"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code25500);
                // Each completed item reads the same resource as the planned item with the same
                // key, so one resource edit changes the caption in both bars.
                completedExplorerBar.Groups["Completed2"].Items["28000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code28000);
                completedExplorerBar.Groups["Completed2"].Items["28000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code28000);
                completedExplorerBar.Groups["Completed2"].Items["29100"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29100);
                completedExplorerBar.Groups["Completed2"].Items["29100"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29100);
                completedExplorerBar.Groups["Completed1"].Items["24200"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24200);
                completedExplorerBar.Groups["Completed1"].Items["24200"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24200);
                completedExplorerBar.Groups["Completed1"].Items["24300"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24300);
                completedExplorerBar.Groups["Completed1"].Items["24300"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24300);
                completedExplorerBar.Groups["Completed1"].Items["25000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code25000);
                completedExplorerBar.Groups["Completed1"].Items["25000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code25000);
                completedExplorerBar.Groups["Completed1"].Items["29600"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29600);
                completedExplorerBar.Groups["Completed1"].Items["29600"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29600);
                completedExplorerBar.Groups["Completed1"].Items["29700"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29700);
                completedExplorerBar.Groups["Completed1"].Items["29700"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29700);
                completedExplorerBar.Groups["Completed1"].Items["29800"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29800);
                completedExplorerBar.Groups["Completed1"].Items["29800"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29800);
                completedExplorerBar.Groups["Completed1"].Items["25100"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code25100);
                completedExplorerBar.Groups["Completed1"].Items["25100"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code25100);
                completedExplorerBar.Groups["Completed1"].Items["29850"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29850);
                completedExplorerBar.Groups["Completed1"].Items["29850"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29850);
                completedExplorerBar.Groups["Completed1"].Items["26000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26000);
                completedExplorerBar.Groups["Completed1"].Items["26000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26000);
                completedExplorerBar.Groups["Completed1"].Items["26100"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26100);
                completedExplorerBar.Groups["Completed1"].Items["26100"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26100);
                completedExplorerBar.Groups["Completed2"].Items["28200"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code28200);
                completedExplorerBar.Groups["Completed2"].Items["28200"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code28200);
                completedExplorerBar.Groups["Completed1"].Items["25200"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code25200);
                completedExplorerBar.Groups["Completed1"].Items["25200"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code25200);
                completedExplorerBar.Groups["Completed2"].Items["29400"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29400);
                completedExplorerBar.Groups["Completed2"].Items["29400"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29400);
                completedExplorerBar.Groups["Completed2"].Items["26300"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26300);
                completedExplorerBar.Groups["Completed2"].Items["26300"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26300);
                completedExplorerBar.Groups["Completed2"].Items["26600"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26600);
                completedExplorerBar.Groups["Completed2"].Items["26600"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26600);
                completedExplorerBar.Groups["Completed2"].Items["26400"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26400);
                completedExplorerBar.Groups["Completed2"].Items["26400"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26400);
                completedExplorerBar.Groups["Completed2"].Items["26500"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26500);
                completedExplorerBar.Groups["Completed2"].Items["26500"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26500);
                completedExplorerBar.Groups["Completed1"].Items["24500"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24500);
                completedExplorerBar.Groups["Completed1"].Items["24500"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24500);
                completedExplorerBar.Groups["Completed2"].Items["26200"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26200);
                completedExplorerBar.Groups["Completed2"].Items["26200"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26200);
                completedExplorerBar.Groups["Completed2"].Items["27000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code27000);
                completedExplorerBar.Groups["Completed2"].Items["27000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code27000);
                completedExplorerBar.Groups["Completed2"].Items["24400"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24400);
                completedExplorerBar.Groups["Completed2"].Items["24400"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24400);
                completedExplorerBar.Groups["Completed2"].Items["28100"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code28100);
                completedExplorerBar.Groups["Completed2"].Items["28100"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code28100);
                completedExplorerBar.Groups["Completed2"].Items["29000"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29000);
                completedExplorerBar.Groups["Completed2"].Items["29000"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29000);
                completedExplorerBar.Groups["Completed2"].Items["29200"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29200);
                completedExplorerBar.Groups["Completed2"].Items["29200"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29200);
                completedExplorerBar.Groups["Completed1"].Items["27500"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code27500);
                completedExplorerBar.Groups["Completed1"].Items["27500"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code27500);
                completedExplorerBar.Groups["Completed2"].Items["24100"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24100);
                completedExplorerBar.Groups["Completed2"].Items["24100"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24100);
                // The "thdata" item is keyed by name and takes its text pair from code88888.
                completedExplorerBar.Groups["Completed1"].Items["thdata"].Text          = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code88888);
                // Because "thdata" is not numeric, the left-click handlers leave its code at 0,
                // skip the surface check and report tooth 99999; the right-click handler also maps
                // it to 99999. The key must stay "thdata" for that mapping to hold.
                completedExplorerBar.Groups["Completed1"].Items["thdata"].ToolTipText   = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code88888);
                completedExplorerBar.Groups["Completed2"].Items["28300"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code28300);
                completedExplorerBar.Groups["Completed2"].Items["28300"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code28300);
                completedExplorerBar.Groups["Completed2"].Items["28150"].Text           = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code28150);
                completedExplorerBar.Groups["Completed2"].Items["28150"].ToolTipText    = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code28150);
                // Item "2500" uses resource code2500. The two context-menu entries below use the
                // related code2500_1 and code2500_3 resources.
                completedExplorerBar.Groups["Completed1"].Items["2500"].Text            = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code2500);
                // The key must stay "2500": all three click handlers compare against 2500 to open
                // ctxFinance instead of raising a selection event, so this caption labels the
                // finance menu.
                completedExplorerBar.Groups["Completed1"].Items["2500"].ToolTipText     = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code2500);


                #endregion

                #region --- Previous ---

                // The earlier-treatment bar also holds the status groups Status1 and Status2. Only
                // Status1 gets a heading here.
                previousExplorerBar.Groups["Status1"].Text                               = OPUS.UI.Components.Properties.Resources.grpStatus;
                // The status groups live in previousExplorerBar. A left click reports type 1 from
                // the Status group key, while a right click reports type 2 from the bar name.
                // Worked example: 10200 with an empty Tag gives { 10200, 0, 1 } on a left click
                // and { 10200, 0, 2 } on a right click.
                previousExplorerBar.Groups["Status1"].Items["10200"].Text                = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code10200);
                previousExplorerBar.Groups["Status1"].Items["10200"].ToolTipText         = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code10200);
                previousExplorerBar.Groups["Status1"].Items["10100"].Text                = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code10100);
                previousExplorerBar.Groups["Status1"].Items["10100"].ToolTipText         = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code10100);
                // 10300 is the only numeric item set in Status2, and Status2 gets no heading text
                // from this method.
                previousExplorerBar.Groups["Status2"].Items["10300"].Text                = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code10300);
                previousExplorerBar.Groups["Status2"].Items["10300"].ToolTipText         = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code10300);
                // The tooth-set item is keyed "tannsett" rather than by a number and uses
                // codeToothSet.
                previousExplorerBar.Groups["Status2"].Items["tannsett"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.codeToothSet);
                // The click handlers compare "tannsett" case-insensitively and open ctxTannSett
                // shifted right by previousExplorerBar's X position. The tooth-set entries of that
                // menu are captioned near the end of this method.
                previousExplorerBar.Groups["Status2"].Items["tannsett"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.codeToothSet);

                // The previous bar has its own "Completed1" group, which reuses the completed-bar
                // heading resource.
                previousExplorerBar.Groups["Completed1"].Text                            = OPUS.UI.Components.Properties.Resources.grpCompleted;

                // Previous1 and Previous2 both map to type 7 in the left-click handlers, while a
                // right click anywhere in this bar gives type 2. Only Previous1 gets a heading.
                previousExplorerBar.Groups["Previous1"].Text                             = OPUS.UI.Components.Properties.Resources.grpPrevious;
                previousExplorerBar.Groups["Previous1"].Items["20000"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20000);
                previousExplorerBar.Groups["Previous1"].Items["20000"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20000);
                previousExplorerBar.Groups["Previous1"].Items["20100"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20100);
                previousExplorerBar.Groups["Previous1"].Items["20100"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20100);
                previousExplorerBar.Groups["Previous1"].Items["21200"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code21200);
                previousExplorerBar.Groups["Previous1"].Items["21200"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code21200);
                previousExplorerBar.Groups["Previous1"].Items["20200"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20200);
                previousExplorerBar.Groups["Previous1"].Items["20200"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20200);
                previousExplorerBar.Groups["Previous1"].Items["21100"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code21100);
                previousExplorerBar.Groups["Previous1"].Items["21100"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code21100);

                previousExplorerBar.Groups["Previous1"].Items["20400"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20400);
                previousExplorerBar.Groups["Previous1"].Items["20400"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20400);
                previousExplorerBar.Groups["Previous1"].Items["20300"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20300);
                previousExplorerBar.Groups["Previous1"].Items["20300"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20300);
                previousExplorerBar.Groups["Previous1"].Items["20500"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20500);
                previousExplorerBar.Groups["Previous1"].Items["20500"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20500);
                // Item 21300 takes its text from code29005, not from a resource with its own
                // number.
                previousExplorerBar.Groups["Previous1"].Items["21300"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29005);
                previousExplorerBar.Groups["Previous1"].Items["21300"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29005);

                // Previous2 items 20600 and 20700 read their own numbered resources; the borrowed
                // resources in this group are marked where they occur.
                previousExplorerBar.Groups["Previous2"].Items["20600"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20600);
                previousExplorerBar.Groups["Previous2"].Items["20600"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20600);
                previousExplorerBar.Groups["Previous2"].Items["20700"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20700);
                previousExplorerBar.Groups["Previous2"].Items["20700"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20700);
                // Item 20800 shows the code26200 wording, the same text as item 26200 in the
                // planned and completed bars.
                previousExplorerBar.Groups["Previous2"].Items["20800"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code26200);
                previousExplorerBar.Groups["Previous2"].Items["20800"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code26200);
                // 20900 and 20950 each read the resource with their own number.
                previousExplorerBar.Groups["Previous2"].Items["20900"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20900);
                previousExplorerBar.Groups["Previous2"].Items["20900"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20900);
                // Item 21400 takes its text from code29008.
                previousExplorerBar.Groups["Previous2"].Items["21400"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code29008);
                previousExplorerBar.Groups["Previous2"].Items["21400"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code29008);
                previousExplorerBar.Groups["Previous2"].Items["20950"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20950);
                previousExplorerBar.Groups["Previous2"].Items["20950"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20950);
                // Item 21500 shows the code24400 wording, the same as item 24400 in the planned
                // and completed bars.
                previousExplorerBar.Groups["Previous2"].Items["21500"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24400);
                previousExplorerBar.Groups["Previous2"].Items["21500"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24400);
                // This item sits in the previous bar but in a group keyed "Completed2". Its key
                // must match that group, not Previous1 or Previous2.
                previousExplorerBar.Groups["Completed2"].Items["99998"].Text             = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code99998);
                // Key "99998" parses to code 99998, the same tooth value the click handlers give
                // the name key "mottahenv". Because its group key is Completed2, a left click
                // reports type 4 although the item is in the previous bar, while a right click
                // reports type 2 from the bar name.
                previousExplorerBar.Groups["Completed2"].Items["99998"].ToolTipText      = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code99998);
                // Items 20450 and 20460 belong to Previous2 while 20400 and 20500 belong to
                // Previous1. Group membership is set per item in the designer, not by number
                // range.
                previousExplorerBar.Groups["Previous2"].Items["20450"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20450);
                previousExplorerBar.Groups["Previous2"].Items["20450"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20450);
                previousExplorerBar.Groups["Previous2"].Items["20460"].Text              = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code20460);
                previousExplorerBar.Groups["Previous2"].Items["20460"].ToolTipText       = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code20460);
                
                // This pass must stay after all the keyed assignments above. It scans every item
                // in all four bars and overwrites any caption that still begins with "X-Ray" or
                // "Examination" with the code25500 or code24000 text. That includes items not
                // named earlier in this method. Moving it earlier would let the keyed assignments
                // win instead.
                foreach (UltraExplorerBar uExBar in new UltraExplorerBar[] {statusDiagnosisExplorerBar,
				                                                                previousExplorerBar,
                                                                                plannedExplorerBar,
                                                                                completedExplorerBar})
                {
                    // The loop walks every group of each bar, including groups this method never
                    // names, so designer captions that no keyed line touched are also checked.
                    foreach (UltraExplorerBarGroup uExBarGroup in uExBar.Groups)
                    {
                        // Only item properties change inside the loop, not the Items collection,
                        // so the enumeration carries on over every item.
                        foreach (UltraExplorerBarItem uExBarItem in uExBarGroup.Items)
                        {
                            // StartsWith with a single string argument is case-sensitive and
                            // culture-aware. "X-Ray film" matches, but "X-ray film" and "XRay" do
                            // not.
                            string sItemCaption = uExBarItem.Text;
                            // The match is on the caption as it stands at this point: the resource
                            // text set above, or the designer text if the item was not set. A
                            // caption that starts with one of these words in another language is
                            // not touched.
                            if (sItemCaption.StartsWith("X-Ray"))
                            {
                                // The X-Ray match gets the same text pair as item 25500 in the
                                // planned and completed bars.
                                uExBarItem.Text        = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code25500);
                                // The tooltip is replaced as well, so a matched item loses any
                                // tooltip set by its keyed line above.
                                uExBarItem.ToolTipText = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code25500);
                            }
                            else if (sItemCaption.StartsWith("Examination"))
                            {
                                // The Examination match gets the same text pair as item 24000 in
                                // the planned and completed bars.
                                uExBarItem.Text        = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24000);
                                // Worked example: a previous-bar item whose designer caption is
                                // "Examination, extended" and that no keyed line sets ends with
                                // the code24000 caption and tooltip.
                                uExBarItem.ToolTipText = Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24000);
                            }
                        }
                    }
                }
                #endregion

                #region --- Graphics menu ---

                // The endo and observation entries take each resource string whole, with no
                // caption and tooltip split, since menu items here carry captions only.
                mnuNecrosis.Text = OPUS.UI.Components.Properties.Resources.mnuEndo_Necrosis;
                mnuApical.Text = OPUS.UI.Components.Properties.Resources.mnuEndo_Apical;
                mnuPulpa.Text = OPUS.UI.Components.Properties.Resources.mnuEndo_Pulpa;
                mnuOtherEndo.Text = OPUS.UI.Components.Properties.Resources.mnuEndo_Other;
                // The three observation entries read mnuObs_ resources; the erosion entries
                // further down use the same prefix.
                mnuHypomineralisation.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Hypomineralisation;
                mnuAtrission.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Attrision;
                mnuAbrasion.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Abrasion;

                // Only the TAND07 edition gets fixed caries wording in the code. Those captions do
                // not follow the resource culture, so switching language leaves them unchanged in
                // that edition.
                switch (_opusBuild)
                {
                    // _opusBuild is compared only with TAND07; every other value takes the default
                    // branch.
                    case Main.OpusBuild.TAND07:
                        mnuCaries1.Text = "Initialkaries D1";
                        mnuCaries2.Text = "Initialkaries D2";
                        mnuCaries3.Text = "Manifest karies D3";
                        // In TAND07 the fourth red and green caries entries share the same fixed
                        // text.
                        mnuCaries4.Text = "Rotytekaries";
                        // In TAND07 the fifth red caries entry is fixed text, while the fifth
                        // green entry and the secondary entry still come from resources.
                        mnuCaries5.Text = "PCL";

                        // In TAND07, green entries 3 and 4 get the same fixed text as red entries
                        // 3 and 4. This matches the default branch, where both colours read
                        // mnuCaries_3 and mnuCaries_4.
                        mnuGreenCaries3.Text = "Manifest karies D3";
                        mnuGreenCaries4.Text = "Rotytekaries";
                        mnuSecondaryCaries.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_Secondary;
                        // In TAND07, red entry 5 shows the fixed "PCL" while green entry 5 shows
                        // the mnuCaries_5 resource text, so the two fifth entries can differ in
                        // that edition.
                        mnuGreenCaries5.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_5;
                        break;
                    // Every other edition takes all caries captions from resources. The green
                    // entries 3 to 5 reuse the red caries resources 3 to 5.
                    default:
                        // In this branch a change of resource culture followed by another call to
                        // Translate changes all caries captions, because none of them is fixed
                        // text.
                        mnuCaries1.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_1;
                        mnuCaries2.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_2;
                        mnuCaries3.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_3;
                        mnuCaries4.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_4;
                        mnuCaries5.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_5;

                        mnuGreenCaries3.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_3;
                        mnuGreenCaries4.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_4;
                        mnuGreenCaries5.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_5;
                        mnuSecondaryCaries.Text = OPUS.UI.Components.Properties.Resources.mnuCaries_Secondary;
                        break;
                }

                // The erosion parent menu is hidden on every call to Translate, so it stays hidden
                // after a language change. Its four sub-items still get their captions in case the
                // parent is shown elsewhere.
                mnuErosion.Visible = false;
                mnuErosion1.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion1;
                mnuErosion2.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion2;
                mnuErosion3.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion3;
                mnuErosion4.Text = OPUS.UI.Components.Properties.Resources.mnuObs_Erosion4;

                // The tooth-set menu offers the milk set and the 20-, 28- and 32-tooth permanent
                // sets, each captioned from its own resource.
                milksetToolStripMenuItem.Text = OPUS.UI.Components.Properties.Resources.mnuMilkSet;
                // The order of these assignments has no effect; each tooth-set item reads the
                // resource that bears its own set name or count.
                permanent28ToolStripMenuItem.Text = OPUS.UI.Components.Properties.Resources.mnuPermanent28;
                permanent32ToolStripMenuItem.Text = OPUS.UI.Components.Properties.Resources.mnuPermanent32;
                permanent20ToolStripMenuItem.Text = OPUS.UI.Components.Properties.Resources.mnuPermanent20;
                #endregion

                #region --- Previous ---
                // These two context-menu entries use their resource strings whole, with no caption
                // and tooltip split, so those resources should hold only caption text.
                toolStripMenuItemRenter.Text                                       = OPUS.UI.Components.Properties.Resources.code2500_1;
                // These entries are set on every call, so they follow the resource culture like
                // the bar captions.
                toolStripMenuItemGebyr.Text                                        = OPUS.UI.Components.Properties.Resources.code2500_3;
                #endregion

                #region --- Journal notes ---

                // A button has no tooltip property of its own, so the tooltip part of code24600 is
                // registered on the form's ToolTip component. The caption and the tooltip come
                // from the same resource.
                cmdDayNote.Text                                                     = Functions.GetLeftText(OPUS.UI.Components.Properties.Resources.code24600);
                // SetToolTip replaces whatever text the ToolTip component held for cmdDayNote.
                // Repeated calls to Translate therefore leave a single tooltip in the current
                // language rather than adding another.
                toolTip.SetToolTip(cmdDayNote,                                        Functions.GetRightText(OPUS.UI.Components.Properties.Resources.code24600));

                #endregion
            }
            catch (Exception err) {
                // The message goes to the trace listeners before HandleError, so the failure is
                // recorded even if HandleError shows nothing.
                Trace.WriteLine("Exception: " + err.Message);
                // The catch handles the exception without rethrowing it, so callers of Translate
                // go on with a panel whose captions are translated only up to the failing step.
                HandleError(err);
            }
        }
        #endregion
        #endregion

    }

}
