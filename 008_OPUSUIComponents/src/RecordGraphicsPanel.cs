/*
 * Shows a tooth-chart control (recordGraphics1) beside four explorer bars of status/diagnosis,
 * previous, planned and completed items. It passes the chart's surface and tooth events out
 * through the panel's own events. It also checks the chart's marked surfaces against a chosen
 * code. The constructor wires the chart, copies planned item tags and keys into the completed bar,
 * then applies translation, permissions and item styling. CheckForIllegalSurfaces reads
 * RecordGraphicsUI.MarkedCollection; on rejection it usually clears the marks and raises
 * AllSurfacesCleared, and on acceptance it calls RemoveSuperfluousSurfaces, which can reduce the
 * marks to one incisal click per tooth. Dispose detaches the chart events and tears down every
 * bar's images, items and groups.
 */
namespace OPUS.UI.Components
{
    using Infragistics.Win;
    using Infragistics.Win.UltraWinExplorerBar;
    using OPUS.BusinessLogic.Enums;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI.General;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;

    public partial class RecordGraphicsPanel : ctrlBase
    {
        /// <summary>
        /// While this is false, ultraExplorerBar1_GroupCollapsing cancels every collapse; a bool
        /// field starts out false.
        /// </summary>
        private bool _allowCollapse;
        /// <summary>
        /// SetPermissions reads this to choose its psychologist overrides, and CurrentDisplayMode
        /// exposes it.
        /// </summary>
        private OPUS.UI.Components.DisplayMode _displayMode;
        private OPUS.UI.Components.MinorDisplayMode _minerDisplayMode;
        /// <summary>
        /// Panel width in pixels (0x3c9 is 969), applied to base.Width in the constructor.
        /// </summary>
        private int _componentWidth = 0x3c9;
        private bool _extendedCaries;
        private Point _mouseLocation;
        /// <summary>
        /// Set by a field initializer, so it is read before the constructor body and
        /// InitializeComponent run.
        /// </summary>
        private OpusBuild _opusBuild = OpusGlobal.Instance().App.Build;
        private Button cmdDayNote;
        private IContainer components;
        private ContextMenuStrip ctxCaries;
        private ContextMenuStrip ctxDefect;
        private ContextMenuStrip ctxEndo;
        private ContextMenuStrip ctxFinance;
        private ContextMenuStrip ctxTannSett;
        private UltraExplorerBar completedExplorerBar;
        private ToolStripMenuItem milksetToolStripMenuItem;
        private ToolStripMenuItem mnuErosion1;
        private ToolStripMenuItem mnuErosion2;
        private ToolStripMenuItem mnuErosion3;
        private ToolStripMenuItem mnuErosion4;
        private ToolStripMenuItem mnuGreenCaries3;
        private ToolStripMenuItem mnuGreenCaries4;
        private ToolStripMenuItem mnuGreenCaries5;
        private ToolStripSeparator toolStripSeparator1;
        private UltraExplorerBar plannedExplorerBar;
        private UltraExplorerBar previousExplorerBar;
        private ToolStripMenuItem permanent20ToolStripMenuItem;
        private ToolStripMenuItem permanent28ToolStripMenuItem;
        private ToolStripMenuItem permanent32ToolStripMenuItem;
        private RecordGraphics recordGraphics1;
        private ToolStripSeparator toolStripSeparator2;
        private ToolStripMenuItem toolStripMenuItemGebyr;
        private ToolStripMenuItem toolStripMenuItemRenter;
        private UltraExplorerBar statusDiagnosisExplorerBar;
        private ToolStripMenuItem mnuAbrasion;
        private ToolStripMenuItem mnuApical;
        private ToolStripMenuItem mnuAtrission;
        private ToolStripMenuItem mnuErosion;
        private ToolStripMenuItem mnuHypomineralisation;
        private ToolStripMenuItem mnuNecrosis;
        private ToolStripMenuItem mnuOtherEndo;
        private ToolStripMenuItem mnuPulpa;
        private ToolStripMenuItem mnuSecondaryCaries;
        private ToolStripMenuItem mnuCaries1;
        private ToolStripMenuItem mnuCaries2;
        private ToolStripMenuItem mnuCaries3;
        private ToolStripMenuItem mnuCaries4;
        private ToolStripMenuItem mnuCaries5;
        private ToolStripSeparator toolStripSeparator3;
        private ToolStripSeparator toolStripSeparator4;

        /// <summary>
        /// AllSurfacesCleared is raised when a rejected selection is cleared and when
        /// RemoveSuperfluousSurfaces rebuilds the marks. SurfaceClicked, ToothNumberSelected and
        /// ToothNumberDeselected pass on the chart's inner events.
        /// </summary>
        public event AllSurfacesCleared AllSurfacesCleared;
        public event FinanceSelectedEventHandler FinanceSelected;
        public event FinanceSelectedEventHandler FinanceSelectedWithRightClick;
        public event SurfaceClickedEventHandler SurfaceClicked;
        public event TeethSetSelected TeethSetSelected;
        public event ToothNumberSelected ToothNumberSelected;
        public event ToothNumberDeselected ToothNumberDeselected;
        public event TreatmentMakroSelectedEventHandler TreatmentMakroSelected;
        public event TreatmentSelectedEventHandler TreatmentSelected;
        public event TreatmentSelectedEventHandler TreatmentSelectedWithRightClick;

        public RecordGraphicsPanel()
        {
            this.InitializeComponent();
            // Previous, planned and completed bars share one location, and only the previous bar
            // starts visible, so the three take turns in the same slot.
            this.previousExplorerBar.Visible = true;
            this.completedExplorerBar.Location = this.plannedExplorerBar.Location;
            this.previousExplorerBar.Location = this.plannedExplorerBar.Location;
            this.completedExplorerBar.Visible = false;
            this.cmdDayNote.Visible = false;
            this.plannedExplorerBar.Visible = false;
            base.Width = this._componentWidth;
            // The same three handlers are detached in Dispose before the chart is disposed.
            this.recordGraphics1.SurfaceClicked += new SurfaceClickedEventHandlerInner(this.recordGraphics1_SurfaceClicked);
            this.recordGraphics1.ToothNumberSelected += new ToothNumberSelectedInner(this.recordGraphics1_ToothNumberSelected);
            this.recordGraphics1.ToothNumberDeselected += new ToothNumberDeselectedInner(this.recordGraphics1_ToothNumberDeselected);
            // Needs both bars filled by InitializeComponent. It must run before the next line, so
            // the key that line writes onto planned item 16 is not copied to the completed bar.
            this.CopyPlannedTagsToCompleted();
            // Index 0x10 is item 16 of group Planned1. Its completed counterpart keeps the key
            // copied just before.
            this.plannedExplorerBar.Groups["Planned1"].Items[0x10].Key = "24600";
            this.Translate();
            this.SetPermissions();
            // Runs last, so its empty-text test sees item texts as they stand after Translate and
            // SetPermissions.
            this.AddHotTrackAppearance();
        }

        /// <summary>
        /// Gives every item in all four bars one common height. Items with text get raised
        /// hot-tracking with highlighted text. Items with empty text are made inactive, lose
        /// hot-tracking and are disabled.
        /// </summary>
        private void AddHotTrackAppearance()
        {
            UltraExplorerBar[] barArray = new UltraExplorerBar[] { this.statusDiagnosisExplorerBar, this.previousExplorerBar, this.plannedExplorerBar, this.completedExplorerBar };
            // The height is read once from the first item of the completed bar's first group, so
            // that bar needs at least one group holding one item.
            int itemHeight = this.completedExplorerBar.Groups[0].Items[0].SettingsResolved.Height;
            foreach (UltraExplorerBar bar in barArray)
            {
                foreach (UltraExplorerBarGroup group in bar.Groups)
                {
                    foreach (UltraExplorerBarItem item in group.Items)
                    {
                        item.Settings.Height = itemHeight;
                        if (!item.Text.Equals(""))
                        {
                            item.Settings.HotTracking = DefaultableBoolean.True;
                            item.Settings.HotTrackStyle = ItemHotTrackStyle.HighlightText;
                            item.Settings.HotTrackBorderStyle = UIElementBorderStyle.Raised;
                        }
                        else
                        {
                            item.Active = false;
                            item.Settings.HotTrackStyle = ItemHotTrackStyle.None;
                            item.Settings.HotTrackBorderStyle = UIElementBorderStyle.None;
                            item.Settings.Enabled = DefaultableBoolean.False;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Casts oCode to PaintStyle and applies one of four rule sets to the marked surfaces;
        /// codes in none of the sets pass unchecked. Most rejections show a message, clear the
        /// marks and raise AllSurfacesCleared, then return false. An empty marked collection passes
        /// every set. Only an accepted selection reaches RemoveSuperfluousSurfaces, with the same
        /// code.
        /// </summary>
        private bool CheckForIllegalSurfaces(int oCode)
        {
            List<int> list = new List<int>();
            // Surfaces sort into three bands by enum order: below Root1 counts as crown (hasCrownMark),
            // Root1 up to but not including Palatinal counts as root (hasRootMark), and Palatinal or
            // above falls in the third band (hasPalatinalMark). These checks depend on that enum order
            // staying as it is.
            bool hasCrownMark = false;
            bool hasRootMark = false;
            bool hasPalatinalMark = false;
            bool selectionAccepted = true;
            OPUS.UI.Components.PaintStyle paintStyle = (OPUS.UI.Components.PaintStyle)oCode;
            SurfaceCollection2 markedCollection = this.recordGraphics1.RecordGraphicsUI.MarkedCollection;
            // Filling-type codes: any mark in the Palatinal band is refused, and so is a mix of
            // crown and root marks. Example: one crown surface plus one Root1 surface sets
            // hasCrownMark and hasRootMark, so the CrownRootSurfaceSimultaneously message shows
            // and the marks are cleared.
            if (((((paintStyle == OPUS.UI.Components.PaintStyle.oKodeAmalgam) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeAmalgamT)) || ((paintStyle == OPUS.UI.Components.PaintStyle.oKodeGlass) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeGull))) || ((paintStyle == OPUS.UI.Components.PaintStyle.oKodeGullT) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeKompositt))) || (((paintStyle == OPUS.UI.Components.PaintStyle.oKodePorselen) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodePorselenT)) || (((paintStyle == OPUS.UI.Components.PaintStyle.oKodeTannfarget) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeMidlFylling)) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeMidlFyllingT))))
            {
                if (markedCollection.Count != 0)
                {
                    foreach (ToothSurface surface in markedCollection)
                    {
                        if ((surface.SurfaceType >= SurfaceTypes.Root1) && (surface.SurfaceType < SurfaceTypes.Palatinal))
                        {
                            hasRootMark = true;
                        }
                        else if (surface.SurfaceType >= SurfaceTypes.Palatinal)
                        {
                            hasPalatinalMark = true;
                        }
                        else if (surface.SurfaceType < SurfaceTypes.Root1)
                        {
                            hasCrownMark = true;
                        }
                    }
                    // This test comes first, so a selection with both a palatinal mark and a
                    // crown/root mix gets only the RootChannelForbidden message.
                    if (hasPalatinalMark)
                    {
                        OPUS.UI.General.UserMessage.ShowInformation(this, OPUS.UI.Components.Properties.Resources.RootChannelForbidden);
                        markedCollection.Clear();
                        if (this.AllSurfacesCleared != null)
                        {
                            this.AllSurfacesCleared();
                        }
                        selectionAccepted = false;
                    }
                    else if ((hasCrownMark && hasRootMark) && !list.Contains(oCode))
                    {
                        OPUS.UI.General.UserMessage.ShowInformation(this, OPUS.UI.Components.Properties.Resources.CrownRootSurfaceSimultaneously);
                        markedCollection.Clear();
                        if (this.AllSurfacesCleared != null)
                        {
                            this.AllSurfacesCleared();
                        }
                        selectionAccepted = false;
                    }
                }
            }
            else if ((paintStyle == OPUS.UI.Components.PaintStyle.oKodeAbrasjon) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeAgenesi) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeAttrisjon) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeBroledd) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeBroleddT) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeBropilar) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeBropilarT) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeErosjon) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeEx) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeFasade) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeFasadeT) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeFissur) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeFissurT) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeFraktur) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeHypomineralisasjon) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeImplantatT) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeKrone) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeKroneT) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeManglende) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeMidlertidigKrone) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeMidlKroneT) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeObs) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeOverheng) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeProtese) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeProteseT) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeRetinert))
            {
                if (markedCollection.Count != 0)
                {
                    foreach (ToothSurface surface in markedCollection)
                    {
                        if ((surface.SurfaceType >= SurfaceTypes.Root1) && (surface.SurfaceType < SurfaceTypes.Palatinal))
                        {
                            hasRootMark = true;
                        }
                        else if (surface.SurfaceType >= SurfaceTypes.Palatinal)
                        {
                            hasRootMark = true;
                        }
                        else if (surface.SurfaceType < SurfaceTypes.Root1)
                        {
                            hasCrownMark = true;
                        }
                    }
                    // The single & on two bools gives the same result as &&; both sides are just
                    // evaluated.
                    if (!hasCrownMark || (hasRootMark & hasCrownMark))
                    {
                        OPUS.UI.General.UserMessage.ShowInformation(this, OPUS.UI.Components.Properties.Resources.CrownSurfaceRequired);
                        markedCollection.Clear();
                        if (this.AllSurfacesCleared != null)
                        {
                            this.AllSurfacesCleared();
                        }
                        selectionAccepted = false;
                    }
                }
            }
            else if (((paintStyle == OPUS.UI.Components.PaintStyle.oKodeEndoP) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodePelare)) || (((paintStyle == OPUS.UI.Components.PaintStyle.oKodePelareT) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeHemiSekt)) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeHemiSektT)))
            {
                if (markedCollection.Count > 0)
                {
                    foreach (ToothSurface surface in markedCollection)
                    {
                        if (surface.SurfaceType >= SurfaceTypes.Palatinal)
                        {
                            hasRootMark = true;
                        }
                        else if (surface.SurfaceType < SurfaceTypes.Palatinal)
                        {
                            hasCrownMark = true;
                        }
                    }
                    // Filled only for the HemiSekt codes: tooth numbers 11–13, 21–23, 31–35 and
                    // 41–45 (hex 0x15–0x17, 0x1f–0x23, 0x29–0x2d) are collected as not allowed.
                    List<string> invalidToothNumbers = new List<string>();
                    if ((paintStyle == OPUS.UI.Components.PaintStyle.oKodeHemiSekt) || (paintStyle == OPUS.UI.Components.PaintStyle.oKodeHemiSektT))
                    {
                        foreach (ToothSurface surface in markedCollection)
                        {
                            if ((((surface.ToothNumber >= 11) && (surface.ToothNumber <= 13)) || ((surface.ToothNumber >= 0x15) && (surface.ToothNumber <= 0x17))) || (((surface.ToothNumber >= 0x1f) && (surface.ToothNumber <= 0x23)) || ((surface.ToothNumber >= 0x29) && (surface.ToothNumber <= 0x2d))))
                            {
                                invalidToothNumbers.Add(surface.ToothNumber.ToString());
                            }
                        }
                    }
                    // The root-surface test takes precedence. Example: HemiSekt with only
                    // Palatinal-band marks on tooth 12 passes this test, then the warning lists
                    // "12" (numbers joined with commas) and the marks are cleared.
                    if (!hasRootMark || (hasRootMark & hasCrownMark))
                    {
                        OPUS.UI.General.UserMessage.ShowInformation(this, OPUS.UI.Components.Properties.Resources.RootSurfaceRequired);
                        markedCollection.Clear();
                        if (this.AllSurfacesCleared != null)
                        {
                            this.AllSurfacesCleared();
                        }
                        selectionAccepted = false;
                    }
                    else if (invalidToothNumbers.Count > 0)
                    {
                        OPUS.UI.General.UserMessage.ShowWarning(string.Format(OPUS.UI.Components.Properties.Resources.InvalidRootToothNumberSelected, string.Join(",", invalidToothNumbers.ToArray())));
                        markedCollection.Clear();
                        if (this.AllSurfacesCleared != null)
                        {
                            this.AllSurfacesCleared();
                        }
                        selectionAccepted = false;
                    }
                }
            }
            else if (paintStyle == OPUS.UI.Components.PaintStyle.oKodeOvertallig)
            {
                bool isMesial = false;
                bool isDistal = false;
                bool isOtherSurface = false;
                if (markedCollection.Count > 0)
                {
                    if (markedCollection.Count > 1)
                    {
                        OPUS.UI.General.UserMessage.ShowInformation(this, OPUS.UI.Components.Properties.Resources.DistalOrMesialRequired);
                        selectionAccepted = false;
                    }
                    else
                    {
                        foreach (ToothSurface surface in markedCollection)
                        {
                            if (surface.SurfaceType == SurfaceTypes.Mesial)
                            {
                                isMesial = true;
                            }
                            else if (surface.SurfaceType == SurfaceTypes.Distal)
                            {
                                isDistal = true;
                            }
                            else
                            {
                                isOtherSurface = true;
                                selectionAccepted = false;
                            }
                        }
                        // isMesial and isDistal can both be true only with two marks, and the count
                        // check above already rules that out. isOtherSurface carries the rejection for any
                        // other surface type.
                        if (isOtherSurface || (isMesial & isDistal))
                        {
                            OPUS.UI.General.UserMessage.ShowInformation(this, OPUS.UI.Components.Properties.Resources.DistalOrMesialRequired);
                            selectionAccepted = false;
                        }
                    }
                }
            }
            // An empty selection also gets here as accepted. RemoveSuperfluousSurfaces then still
            // raises AllSurfacesCleared for its codes, but it clicks no teeth.
            if (selectionAccepted)
            {
                this.RemoveSuperfluousSurfaces((int)paintStyle);
            }
            return selectionAccepted;
        }

        /// <summary>
        /// The chart handlers are detached whatever the value of disposing. Everything else is torn
        /// down only when disposing is true.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (this.recordGraphics1 != null)
            {
                this.recordGraphics1.SurfaceClicked -= new SurfaceClickedEventHandlerInner(this.recordGraphics1_SurfaceClicked);
                this.recordGraphics1.ToothNumberSelected -= new ToothNumberSelectedInner(this.recordGraphics1_ToothNumberSelected);
                this.recordGraphics1.ToothNumberDeselected -= new ToothNumberDeselectedInner(this.recordGraphics1_ToothNumberDeselected);
            }
            if (disposing)
            {
                if (this.components != null)
                {
                    this.components.Dispose();
                    this.components = null;
                }
                // For each bar, DisposeImages first disposes its images, appearances, items and
                // groups. The group collection is then cleared and disposed, the bar is disposed,
                // and the field is nulled so a second Dispose skips it.
                if (this.statusDiagnosisExplorerBar != null)
                {
                    this.DisposeImages(this.statusDiagnosisExplorerBar);
                    this.statusDiagnosisExplorerBar.Groups.Clear();
                    this.statusDiagnosisExplorerBar.Groups.Dispose();
                    this.statusDiagnosisExplorerBar.Dispose();
                    this.statusDiagnosisExplorerBar = null;
                }
                if (this.plannedExplorerBar != null)
                {
                    this.DisposeImages(this.plannedExplorerBar);
                    this.plannedExplorerBar.Groups.Clear();
                    this.plannedExplorerBar.Groups.Dispose();
                    this.plannedExplorerBar.Dispose();
                    this.plannedExplorerBar = null;
                }
                if (this.completedExplorerBar != null)
                {
                    this.DisposeImages(this.completedExplorerBar);
                    this.completedExplorerBar.Groups.Clear();
                    this.completedExplorerBar.Groups.Dispose();
                    this.completedExplorerBar.Dispose();
                    this.completedExplorerBar = null;
                }
                if (this.previousExplorerBar != null)
                {
                    this.DisposeImages(this.previousExplorerBar);
                    this.previousExplorerBar.Groups.Clear();
                    this.previousExplorerBar.Groups.Dispose();
                    this.previousExplorerBar.Dispose();
                    this.previousExplorerBar = null;
                }
                // The chart is disposed last, after its handlers were detached at the top.
                if (this.recordGraphics1 != null)
                {
                    this.recordGraphics1.Dispose();
                    this.recordGraphics1 = null;
                }
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Errors are passed to HandleError from ctrlBase rather than thrown out of the event.
        /// </summary>
        private void ultraExplorerBar1_GroupCollapsing(object sender, CancelableGroupEventArgs e)
        {
            try
            {
                if (!this._allowCollapse)
                {
                    e.Cancel = true;
                }
            }
            catch (Exception exception)
            {
                base.HandleError(exception);
            }
        }

        /// <summary>
        /// Walks groups 0 and 1 of the planned bar. Each item with a non-empty key copies its Tag
        /// and Key onto the next item of the same group in the completed bar; planned items with
        /// empty keys use no completed slot. Example: planned keys A, "", B and completed keys x,
        /// thdata, y give x←A, skip thdata, y←B. The completed group must have enough items or the
        /// index fails.
        /// </summary>
        private void CopyPlannedTagsToCompleted()
        {
            for (int i = 0; i <= 1; i++)
            {
                int completedIndex = 0;
                foreach (UltraExplorerBarItem item in this.plannedExplorerBar.Groups[i].Items)
                {
                    if (!item.Key.Equals(""))
                    {
                        UltraExplorerBarItem completedItem = this.completedExplorerBar.Groups[i].Items[completedIndex++];
                        // Only one item keyed "thdata" is skipped per copy. A second "thdata"
                        // right after it would be overwritten.
                        if (completedItem.Key == "thdata")
                        {
                            completedItem = this.completedExplorerBar.Groups[i].Items[completedIndex++];
                        }
                        completedItem.Tag = item.Tag;
                        completedItem.Key = item.Key;
                    }
                }
            }
        }

        /// <summary>
        /// For each item, the large and then the small appearance is handled: if its Image is an
        /// Image object it is disposed and unset, then the appearance is disposed and detached from
        /// the item. Image values of any other type are left in place. The item and then its group
        /// are disposed too.
        /// </summary>
        private void DisposeImages(UltraExplorerBar ultraExplorerBar)
        {
            foreach (UltraExplorerBarGroup group in ultraExplorerBar.Groups)
            {
                foreach (UltraExplorerBarItem item in group.Items)
                {
                    Infragistics.Win.Appearance appearance = item.Settings.AppearancesLarge.Appearance;
                    if (appearance != null)
                    {
                        if (appearance.Image != null)
                        {
                            Image image = appearance.Image as Image;
                            if (image != null)
                            {
                                image.Dispose();
                                appearance.Image = null;
                            }
                        }
                        appearance.Dispose();
                        item.Settings.AppearancesLarge.Appearance = null;
                    }
                    appearance = item.Settings.AppearancesSmall.Appearance;
                    if (appearance != null)
                    {
                        if (appearance.Image != null)
                        {
                            Image image = appearance.Image as Image;
                            if (image != null)
                            {
                                image.Dispose();
                                appearance.Image = null;
                            }
                        }
                        appearance.Dispose();
                        item.Settings.AppearancesSmall.Appearance = null;
                    }
                    item.Dispose();
                }
                group.Dispose();
            }
        }

        /// <summary>
        /// Runs Dispose(true) and stops finalization, so the finalizer path never runs after an
        /// explicit call.
        /// </summary>
        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Maps a bool to the Infragistics tri-state; it never returns Default.
        /// </summary>
        private Infragistics.Win.DefaultableBoolean ToDefaultableBoolean(bool value)
        {
            if (value)
            {
                return Infragistics.Win.DefaultableBoolean.True;
            }
            return Infragistics.Win.DefaultableBoolean.False;
        }

        /// <summary>
        /// Cancels every collapse without condition, unlike ultraExplorerBar1_GroupCollapsing,
        /// which checks _allowCollapse.
        /// </summary>
        private void plannedCompletedBar_GroupCollapsing(object sender, CancelableGroupEventArgs e)
        {
            e.Cancel = true;
        }

        /// <summary>
        /// Drabevik builds hide the fifth green caries entry. All other builds show it, so the
        /// result depends only on the build read when the panel is created.
        /// </summary>
        private void RecordGraphicsPanel_Load(object sender, EventArgs e)
        {
            if (this._opusBuild == OpusBuild.Drabevik)
            {
                this.mnuGreenCaries5.Visible = false;
            }
            else
            {
                this.mnuGreenCaries5.Visible = true;
            }
        }

        /// <summary>
        /// Passes on the chart's own sender, not this panel; with no subscriber nothing happens.
        /// The two tooth-number relays below behave the same.
        /// </summary>
        private void recordGraphics1_SurfaceClicked(object sender, SurfaceClickedEventArgs e)
        {
            if (this.SurfaceClicked != null)
            {
                this.SurfaceClicked(sender, e);
            }
        }

        private void recordGraphics1_ToothNumberDeselected(object sender, int toothNumber)
        {
            if (this.ToothNumberDeselected != null)
            {
                this.ToothNumberDeselected(sender, toothNumber);
            }
        }

        private void recordGraphics1_ToothNumberSelected(object sender, int toothNumber)
        {
            if (this.ToothNumberSelected != null)
            {
                this.ToothNumberSelected(sender, toothNumber);
            }
        }

        /// <summary>
        /// Runs only for the listed codes; every other code leaves the marks unchanged. It reduces
        /// the marks to one incisal click per tooth. Example: marks on 16 mesial, 16 distal and 17
        /// occlusal give teeth [16, 17]. AllSurfacesCleared is raised, then SurfaceClicked fires
        /// for tooth 16 and tooth 17, each with the incisal surface.
        /// </summary>
        private void RemoveSuperfluousSurfaces(int oCode)
        {
            switch (oCode)
            {
                case 10100:
                case 10200:
                case 10300:
                case 10400:
                case 10500:
                case 12100:
                case 12600:
                case 20500:
                case 20600:
                case 20700:
                case 20800:
                case 20950:
                case 21300:
                case 24400:
                case 26200:
                case 26300:
                case 26400:
                case 26500:
                case 26600:
                case 28000:
                case 28100:
                case 28200:
                {
                    // Distinct tooth numbers, in first-seen order, are gathered before
                    // AllSurfacesCleared is raised. So the list does not depend on what
                    // subscribers do to the marked collection. Boxed ints compare by value in
                    // Contains.
                    ArrayList list = new ArrayList();
                    foreach (ToothSurface surface in this.recordGraphics1.RecordGraphicsUI.MarkedCollection)
                    {
                        if (!list.Contains(surface.ToothNumber))
                        {
                            list.Add(surface.ToothNumber);
                        }
                    }
                    if (this.AllSurfacesCleared != null)
                    {
                        this.AllSurfacesCleared();
                    }
                    foreach (object markedTooth in list)
                    {
                        int toothNr = System.Convert.ToInt32(markedTooth);
                        // The sender here is this panel. The relay handlers above pass the chart
                        // instead.
                        this.SurfaceClicked(this, new SurfaceClickedEventArgs(toothNr, JournalUtils.MapSurfaceTypeToOldSurfaceNumber(toothNr, SurfaceTypes.Incisal), 8, true));
                    }
                    break;
                }
            }
        }

        /// <summary>
        /// Acts only when the screen is exactly 1024 pixels wide (0x400); other widths leave the
        /// layout as it is. Fonts drop to 7 points, the status bar becomes 87 wide (0x57) and the
        /// three right-hand bars 174 wide (0xae).
        /// </summary>
        public void SetScreen(Screen screen)
        {
            if (screen.Bounds.Width == 0x400)
            {
                this.statusDiagnosisExplorerBar.ItemSettings.AppearancesSmall.Appearance.FontData.SizeInPoints = 7f;
                this.statusDiagnosisExplorerBar.Width = 0x57;
                // The chart is moved before the bars, because their X is computed from its new
                // right edge.
                this.recordGraphics1.Location = new Point(this.statusDiagnosisExplorerBar.Location.X + this.statusDiagnosisExplorerBar.Width, this.recordGraphics1.Location.Y);
                this.previousExplorerBar.ItemSettings.AppearancesSmall.Appearance.FontData.SizeInPoints = 7f;
                this.previousExplorerBar.Width = 0xae;
                this.previousExplorerBar.Location = new Point(this.recordGraphics1.Location.X + this.recordGraphics1.Size.Width, this.previousExplorerBar.Location.Y);
                this.plannedExplorerBar.ItemSettings.AppearancesSmall.Appearance.FontData.SizeInPoints = 7f;
                this.plannedExplorerBar.Width = 0xae;
                // Planned and completed take the previous bar's Y, so all three stay stacked in
                // the one slot set up by the constructor.
                this.plannedExplorerBar.Location = new Point(this.recordGraphics1.Location.X + this.recordGraphics1.Size.Width, this.previousExplorerBar.Location.Y);
                this.completedExplorerBar.ItemSettings.AppearancesSmall.Appearance.FontData.SizeInPoints = 7f;
                this.completedExplorerBar.Width = 0xae;
                this.completedExplorerBar.Location = new Point(this.recordGraphics1.Location.X + this.recordGraphics1.Size.Width, this.previousExplorerBar.Location.Y);
            }
        }

        /// <summary>
        /// Builds seven access flags from the global permission. The Diagnosis group needs
        /// odontogram execute plus diagnosis read. Planned groups need planned read. Completed
        /// groups, in both the completed and previous bars, need completed read. Previous, Status,
        /// Findings and Therapy need only odontogram execute. The overrides reflect _displayMode at
        /// call time; from the constructor that is its default value.
        /// </summary>
        private void SetPermissions()
        {
            var permission = OpusGlobal.Instance().Permission;
            bool canUseOdontogram = base.PermissionProvider.HasAccess(permission, Entity.OdontogramElement, Permission.Execute);
            bool canReadDiagnosis = base.PermissionProvider.HasAccess(permission, Entity.DiagnosisStatusElement, Permission.Read);
            bool canReadPlanned = base.PermissionProvider.HasAccess(permission, Entity.PlannedProcedureElement, Permission.Read);
            bool canReadCompleted = base.PermissionProvider.HasAccess(permission, Entity.CompletedProcedureElement, Permission.Read);
            bool canReadPsychologistDiagnosis = base.PermissionProvider.HasAccess(permission, Entity.PsychologistDiagonsisElement, Permission.Read);
            bool canReadPsychologistPlanned = base.PermissionProvider.HasAccess(permission, Entity.PsychologistPlannedElement, Permission.Read);
            bool canReadPsychologistCompleted = base.PermissionProvider.HasAccess(permission, Entity.PsychologistCompletedElement, Permission.Read);
            this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Enabled = canUseOdontogram && canReadDiagnosis;
            this.plannedExplorerBar.Groups["Planned1"].Enabled = canUseOdontogram && canReadPlanned;
            this.plannedExplorerBar.Groups["Planned2"].Enabled = canUseOdontogram && canReadPlanned;
            this.completedExplorerBar.Groups["Completed1"].Enabled = canUseOdontogram && canReadCompleted;
            this.completedExplorerBar.Groups["Completed2"].Enabled = canUseOdontogram && canReadCompleted;
            this.previousExplorerBar.Groups["Completed1"].Enabled = canUseOdontogram && canReadCompleted;
            this.previousExplorerBar.Groups["Completed2"].Enabled = canUseOdontogram && canReadCompleted;
            this.previousExplorerBar.Groups["Previous1"].Enabled = canUseOdontogram;
            this.previousExplorerBar.Groups["Previous2"].Enabled = canUseOdontogram;
            this.previousExplorerBar.Groups["Status1"].Enabled = canUseOdontogram;
            this.previousExplorerBar.Groups["Status2"].Enabled = canUseOdontogram;
            this.statusDiagnosisExplorerBar.Groups["Findings"].Enabled = canUseOdontogram;
            this.statusDiagnosisExplorerBar.Groups["Therapy"].Enabled = canUseOdontogram;
            // The psychologist modes replace the Diagnosis group's state and one bar's first group
            // with a test on the psychologist flag alone, without the odontogram flag. They also
            // set item 17 (0x11) of that group. Example: PsychologistPlanned with
            // psychologist-planned read but no odontogram access enables Planned1 while Planned2
            // stays disabled.
            if (this._displayMode == OPUS.UI.Components.DisplayMode.PsychologistCompleted)
            {
                this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Enabled = canReadPsychologistCompleted;
                this.completedExplorerBar.Groups["Completed1"].Items[0x11].Settings.Enabled = this.ToDefaultableBoolean(canReadPsychologistCompleted);
                this.completedExplorerBar.Groups["Completed1"].Enabled = canReadPsychologistCompleted;
            }
            else if (this._displayMode == OPUS.UI.Components.DisplayMode.PsychologistDiagnosis)
            {
                this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Enabled = canReadPsychologistDiagnosis;
                this.completedExplorerBar.Groups["Completed1"].Items[0x11].Settings.Enabled = this.ToDefaultableBoolean(canReadPsychologistDiagnosis);
                this.completedExplorerBar.Groups["Completed1"].Enabled = canReadPsychologistDiagnosis;
            }
            else if (this._displayMode == OPUS.UI.Components.DisplayMode.PsychologistPlanned)
            {
                this.statusDiagnosisExplorerBar.Groups["Diagnosis"].Enabled = canReadPsychologistPlanned;
                this.plannedExplorerBar.Groups["Planned1"].Items[0x11].Settings.Enabled = this.ToDefaultableBoolean(canReadPsychologistPlanned);
                this.plannedExplorerBar.Groups["Planned1"].Enabled = canReadPsychologistPlanned;
            }
        }

        public bool ExtendedCaries
        {
            get
            {
                return this._extendedCaries;
            }
            set
            {
                this._extendedCaries = value;
            }
        }

        public OPUS.UI.Components.DisplayMode CurrentDisplayMode
        {
            get
            {
                return this._displayMode;
            }
        }

        public OPUS.UI.Components.MinorDisplayMode CurrentMinorDisplayMode
        {
            get
            {
                return this._minerDisplayMode;
            }
        }

        /// <summary>
        /// Gives out the hosted chart; after Dispose(true) this returns null because the field is
        /// cleared.
        /// </summary>
        public RecordGraphics RecordGraphics
        {
            get
            {
                return this.recordGraphics1;
            }
        }
    }
}
