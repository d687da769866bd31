namespace OPUS.UI.Components
{
    using System.Windows.Forms;
    using Infragistics.Win.UltraWinExplorerBar;

    // The designer part of RecordGraphicsPanel: the four explorer bars hold the groups and item keys that Translate, SetPermissions and the click handlers read, in the order
    // they name them; a group the code indexes beyond its named items gets empty items (shown disabled by
    // AddHotTrackAppearance). The context menus hold the items their Click handlers serve.
    public partial class RecordGraphicsPanel
    {
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.statusDiagnosisExplorerBar = new UltraExplorerBar();
            this.previousExplorerBar = new UltraExplorerBar();
            this.plannedExplorerBar = new UltraExplorerBar();
            this.completedExplorerBar = new UltraExplorerBar();
            this.recordGraphics1 = new RecordGraphics();
            this.cmdDayNote = new Button();
            this.ctxCaries = new ContextMenuStrip(this.components);
            this.ctxDefect = new ContextMenuStrip(this.components);
            this.ctxEndo = new ContextMenuStrip(this.components);
            this.ctxFinance = new ContextMenuStrip(this.components);
            this.ctxTannSett = new ContextMenuStrip(this.components);
            this.mnuCaries1 = new ToolStripMenuItem();
            this.mnuCaries2 = new ToolStripMenuItem();
            this.mnuCaries3 = new ToolStripMenuItem();
            this.mnuCaries4 = new ToolStripMenuItem();
            this.mnuCaries5 = new ToolStripMenuItem();
            this.toolStripSeparator1 = new ToolStripSeparator();
            this.mnuSecondaryCaries = new ToolStripMenuItem();
            this.toolStripSeparator2 = new ToolStripSeparator();
            this.mnuGreenCaries3 = new ToolStripMenuItem();
            this.mnuGreenCaries4 = new ToolStripMenuItem();
            this.mnuGreenCaries5 = new ToolStripMenuItem();
            this.mnuErosion = new ToolStripMenuItem();
            this.mnuAtrission = new ToolStripMenuItem();
            this.mnuAbrasion = new ToolStripMenuItem();
            this.toolStripSeparator4 = new ToolStripSeparator();
            this.mnuHypomineralisation = new ToolStripMenuItem();
            this.mnuPulpa = new ToolStripMenuItem();
            this.mnuNecrosis = new ToolStripMenuItem();
            this.mnuApical = new ToolStripMenuItem();
            this.mnuOtherEndo = new ToolStripMenuItem();
            this.toolStripMenuItemGebyr = new ToolStripMenuItem();
            this.toolStripMenuItemRenter = new ToolStripMenuItem();
            this.milksetToolStripMenuItem = new ToolStripMenuItem();
            this.toolStripSeparator3 = new ToolStripSeparator();
            this.permanent20ToolStripMenuItem = new ToolStripMenuItem();
            this.permanent28ToolStripMenuItem = new ToolStripMenuItem();
            this.permanent32ToolStripMenuItem = new ToolStripMenuItem();
            this.mnuErosion1 = new ToolStripMenuItem();
            this.mnuErosion2 = new ToolStripMenuItem();
            this.mnuErosion3 = new ToolStripMenuItem();
            this.mnuErosion4 = new ToolStripMenuItem();
            ((System.ComponentModel.ISupportInitialize)(this.statusDiagnosisExplorerBar)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.previousExplorerBar)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.plannedExplorerBar)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.completedExplorerBar)).BeginInit();
            this.ctxCaries.SuspendLayout();
            this.ctxDefect.SuspendLayout();
            this.ctxEndo.SuspendLayout();
            this.ctxFinance.SuspendLayout();
            this.ctxTannSett.SuspendLayout();
            this.SuspendLayout();
            // 
            // statusDiagnosisExplorerBar
            // 
            UltraExplorerBarGroup groupStatusDiagnosisFindings = this.statusDiagnosisExplorerBar.Groups.Add("Findings", "Findings");
            groupStatusDiagnosisFindings.Items.Add("30000", "30000");
            groupStatusDiagnosisFindings.Items.Add("30001", "30001");
            groupStatusDiagnosisFindings.Items.Add("30002", "30002");
            UltraExplorerBarGroup groupStatusDiagnosisTherapy = this.statusDiagnosisExplorerBar.Groups.Add("Therapy", "Therapy");
            groupStatusDiagnosisTherapy.Items.Add("30100", "30100");
            groupStatusDiagnosisTherapy.Items.Add("30101", "30101");
            groupStatusDiagnosisTherapy.Items.Add("30102", "30102");
            UltraExplorerBarGroup groupStatusDiagnosisDiagnosis = this.statusDiagnosisExplorerBar.Groups.Add("Diagnosis", "Diagnosis");
            groupStatusDiagnosisDiagnosis.Items.Add("10500", "10500");
            groupStatusDiagnosisDiagnosis.Items.Add("10000", "10000");
            groupStatusDiagnosisDiagnosis.Items.Add("defect", "defect");
            groupStatusDiagnosisDiagnosis.Items.Add("11001", "11001");
            groupStatusDiagnosisDiagnosis.Items.Add("11002", "11002");
            groupStatusDiagnosisDiagnosis.Items.Add("11000", "11000");
            groupStatusDiagnosisDiagnosis.Items.Add("12400", "12400");
            groupStatusDiagnosisDiagnosis.Items.Add("10600", "10600");
            groupStatusDiagnosisDiagnosis.Items.Add("10400", "10400");
            groupStatusDiagnosisDiagnosis.Items.Add("10700", "10700");
            groupStatusDiagnosisDiagnosis.Items.Add("12000", "12000");
            groupStatusDiagnosisDiagnosis.Items.Add("12100", "12100");
            groupStatusDiagnosisDiagnosis.Items.Add("12150", "12150");
            groupStatusDiagnosisDiagnosis.Items.Add("12200", "12200");
            groupStatusDiagnosisDiagnosis.Items.Add("12300", "12300");
            groupStatusDiagnosisDiagnosis.Items.Add("12500", "12500");
            groupStatusDiagnosisDiagnosis.Items.Add("12600", "12600");
            groupStatusDiagnosisDiagnosis.Items.Add("", "");
            this.statusDiagnosisExplorerBar.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left;
            this.statusDiagnosisExplorerBar.Location = new System.Drawing.Point(0, 0);
            this.statusDiagnosisExplorerBar.Name = "statusDiagnosisExplorerBar";
            this.statusDiagnosisExplorerBar.Size = new System.Drawing.Size(160, 384);
            this.statusDiagnosisExplorerBar.ItemClick += new ItemClickEventHandler(this.leftExplorerBar_ItemClick);
            this.statusDiagnosisExplorerBar.MouseClick += new MouseEventHandler(this.statusDiagnosisExplorerBar_MouseClick);
            this.statusDiagnosisExplorerBar.GroupCollapsing += new CancelableGroupEventHandler(this.ultraExplorerBar1_GroupCollapsing);
            // 
            // previousExplorerBar
            // 
            UltraExplorerBarGroup groupPreviousStatus1 = this.previousExplorerBar.Groups.Add("Status1", "Status1");
            groupPreviousStatus1.Items.Add("10200", "10200");
            groupPreviousStatus1.Items.Add("10100", "10100");
            UltraExplorerBarGroup groupPreviousStatus2 = this.previousExplorerBar.Groups.Add("Status2", "Status2");
            groupPreviousStatus2.Items.Add("10300", "10300");
            groupPreviousStatus2.Items.Add("tannsett", "tannsett");
            UltraExplorerBarGroup groupPreviousCompleted1 = this.previousExplorerBar.Groups.Add("Completed1", "Completed1");
            UltraExplorerBarGroup groupPreviousPrevious1 = this.previousExplorerBar.Groups.Add("Previous1", "Previous1");
            groupPreviousPrevious1.Items.Add("20000", "20000");
            groupPreviousPrevious1.Items.Add("20100", "20100");
            groupPreviousPrevious1.Items.Add("21200", "21200");
            groupPreviousPrevious1.Items.Add("20200", "20200");
            groupPreviousPrevious1.Items.Add("21100", "21100");
            groupPreviousPrevious1.Items.Add("20400", "20400");
            groupPreviousPrevious1.Items.Add("20300", "20300");
            groupPreviousPrevious1.Items.Add("20500", "20500");
            groupPreviousPrevious1.Items.Add("21300", "21300");
            UltraExplorerBarGroup groupPreviousPrevious2 = this.previousExplorerBar.Groups.Add("Previous2", "Previous2");
            groupPreviousPrevious2.Items.Add("20600", "20600");
            groupPreviousPrevious2.Items.Add("20700", "20700");
            groupPreviousPrevious2.Items.Add("20800", "20800");
            groupPreviousPrevious2.Items.Add("20900", "20900");
            groupPreviousPrevious2.Items.Add("21400", "21400");
            groupPreviousPrevious2.Items.Add("20950", "20950");
            groupPreviousPrevious2.Items.Add("21500", "21500");
            groupPreviousPrevious2.Items.Add("20450", "20450");
            groupPreviousPrevious2.Items.Add("20460", "20460");
            UltraExplorerBarGroup groupPreviousCompleted2 = this.previousExplorerBar.Groups.Add("Completed2", "Completed2");
            groupPreviousCompleted2.Items.Add("99998", "99998");
            this.previousExplorerBar.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Right;
            this.previousExplorerBar.Location = new System.Drawing.Point(809, 0);
            this.previousExplorerBar.Name = "previousExplorerBar";
            this.previousExplorerBar.Size = new System.Drawing.Size(160, 384);
            this.previousExplorerBar.ItemClick += new ItemClickEventHandler(this.leftExplorerBar_ItemClick);
            this.previousExplorerBar.GroupCollapsing += new CancelableGroupEventHandler(this.ultraExplorerBar1_GroupCollapsing);
            // 
            // plannedExplorerBar
            // 
            UltraExplorerBarGroup groupPlannedPlanned1 = this.plannedExplorerBar.Groups.Add("Planned1", "Planned1");
            groupPlannedPlanned1.Items.Add("24000", "24000");
            groupPlannedPlanned1.Items.Add("25500", "25500");
            groupPlannedPlanned1.Items.Add("24200", "24200");
            groupPlannedPlanned1.Items.Add("24300", "24300");
            groupPlannedPlanned1.Items.Add("25000", "25000");
            groupPlannedPlanned1.Items.Add("29600", "29600");
            groupPlannedPlanned1.Items.Add("29700", "29700");
            groupPlannedPlanned1.Items.Add("29800", "29800");
            groupPlannedPlanned1.Items.Add("25100", "25100");
            groupPlannedPlanned1.Items.Add("29850", "29850");
            groupPlannedPlanned1.Items.Add("26000", "26000");
            groupPlannedPlanned1.Items.Add("26100", "26100");
            groupPlannedPlanned1.Items.Add("24500", "24500");
            groupPlannedPlanned1.Items.Add("25200", "25200");
            groupPlannedPlanned1.Items.Add("27500", "27500");
            groupPlannedPlanned1.Items.Add("2500", "2500");
            groupPlannedPlanned1.Items.Add("", "");
            groupPlannedPlanned1.Items.Add("", "");
            UltraExplorerBarGroup groupPlannedPlanned2 = this.plannedExplorerBar.Groups.Add("Planned2", "Planned2");
            groupPlannedPlanned2.Items.Add("28000", "28000");
            groupPlannedPlanned2.Items.Add("28200", "28200");
            groupPlannedPlanned2.Items.Add("29400", "29400");
            groupPlannedPlanned2.Items.Add("26300", "26300");
            groupPlannedPlanned2.Items.Add("26600", "26600");
            groupPlannedPlanned2.Items.Add("26400", "26400");
            groupPlannedPlanned2.Items.Add("26500", "26500");
            groupPlannedPlanned2.Items.Add("26200", "26200");
            groupPlannedPlanned2.Items.Add("27000", "27000");
            groupPlannedPlanned2.Items.Add("24400", "24400");
            groupPlannedPlanned2.Items.Add("28100", "28100");
            groupPlannedPlanned2.Items.Add("29000", "29000");
            groupPlannedPlanned2.Items.Add("29100", "29100");
            groupPlannedPlanned2.Items.Add("29200", "29200");
            groupPlannedPlanned2.Items.Add("24100", "24100");
            groupPlannedPlanned2.Items.Add("28150", "28150");
            groupPlannedPlanned2.Items.Add("28300", "28300");
            this.plannedExplorerBar.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Right;
            this.plannedExplorerBar.Location = new System.Drawing.Point(809, 0);
            this.plannedExplorerBar.Name = "plannedExplorerBar";
            this.plannedExplorerBar.Size = new System.Drawing.Size(160, 384);
            this.plannedExplorerBar.ItemClick += new ItemClickEventHandler(this.leftExplorerBar_ItemClick);
            this.plannedExplorerBar.MouseClick += new MouseEventHandler(this.plannedExplorerBar_MouseClick);
            this.plannedExplorerBar.GroupCollapsing += new CancelableGroupEventHandler(this.plannedCompletedBar_GroupCollapsing);
            // 
            // completedExplorerBar
            // 
            UltraExplorerBarGroup groupCompletedCompleted1 = this.completedExplorerBar.Groups.Add("Completed1", "Completed1");
            groupCompletedCompleted1.Items.Add("24000", "24000");
            groupCompletedCompleted1.Items.Add("25500", "25500");
            groupCompletedCompleted1.Items.Add("24200", "24200");
            groupCompletedCompleted1.Items.Add("24300", "24300");
            groupCompletedCompleted1.Items.Add("25000", "25000");
            groupCompletedCompleted1.Items.Add("29600", "29600");
            groupCompletedCompleted1.Items.Add("29700", "29700");
            groupCompletedCompleted1.Items.Add("29800", "29800");
            groupCompletedCompleted1.Items.Add("25100", "25100");
            groupCompletedCompleted1.Items.Add("29850", "29850");
            groupCompletedCompleted1.Items.Add("26000", "26000");
            groupCompletedCompleted1.Items.Add("26100", "26100");
            groupCompletedCompleted1.Items.Add("25200", "25200");
            groupCompletedCompleted1.Items.Add("24500", "24500");
            groupCompletedCompleted1.Items.Add("27500", "27500");
            groupCompletedCompleted1.Items.Add("thdata", "thdata");
            groupCompletedCompleted1.Items.Add("2500", "2500");
            groupCompletedCompleted1.Items.Add("", "");
            UltraExplorerBarGroup groupCompletedCompleted2 = this.completedExplorerBar.Groups.Add("Completed2", "Completed2");
            groupCompletedCompleted2.Items.Add("28000", "28000");
            groupCompletedCompleted2.Items.Add("29100", "29100");
            groupCompletedCompleted2.Items.Add("28200", "28200");
            groupCompletedCompleted2.Items.Add("29400", "29400");
            groupCompletedCompleted2.Items.Add("26300", "26300");
            groupCompletedCompleted2.Items.Add("26600", "26600");
            groupCompletedCompleted2.Items.Add("26400", "26400");
            groupCompletedCompleted2.Items.Add("26500", "26500");
            groupCompletedCompleted2.Items.Add("26200", "26200");
            groupCompletedCompleted2.Items.Add("27000", "27000");
            groupCompletedCompleted2.Items.Add("24400", "24400");
            groupCompletedCompleted2.Items.Add("28100", "28100");
            groupCompletedCompleted2.Items.Add("29000", "29000");
            groupCompletedCompleted2.Items.Add("29200", "29200");
            groupCompletedCompleted2.Items.Add("24100", "24100");
            groupCompletedCompleted2.Items.Add("28300", "28300");
            groupCompletedCompleted2.Items.Add("28150", "28150");
            this.completedExplorerBar.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Right;
            this.completedExplorerBar.Location = new System.Drawing.Point(809, 0);
            this.completedExplorerBar.Name = "completedExplorerBar";
            this.completedExplorerBar.Size = new System.Drawing.Size(160, 384);
            this.completedExplorerBar.ItemClick += new ItemClickEventHandler(this.leftExplorerBar_ItemClick);
            this.completedExplorerBar.MouseClick += new MouseEventHandler(this.completedExplorerBar_MouseClick);
            this.completedExplorerBar.GroupCollapsing += new CancelableGroupEventHandler(this.plannedCompletedBar_GroupCollapsing);
            // 
            // recordGraphics1
            // 
            this.recordGraphics1.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.recordGraphics1.Location = new System.Drawing.Point(160, 0);
            this.recordGraphics1.Name = "recordGraphics1";
            this.recordGraphics1.Size = new System.Drawing.Size(649, 384);
            // 
            // cmdDayNote
            // 
            this.cmdDayNote.Location = new System.Drawing.Point(160, 361);
            this.cmdDayNote.Name = "cmdDayNote";
            this.cmdDayNote.Size = new System.Drawing.Size(75, 23);
            this.cmdDayNote.Click += new System.EventHandler(this.cmdDayNote_Click);
            // 
            // ctxCaries
            // 
            this.ctxCaries.Items.AddRange(new ToolStripItem[] { this.mnuCaries1, this.mnuCaries2, this.mnuCaries3, this.mnuCaries4, this.mnuCaries5, this.toolStripSeparator1, this.mnuSecondaryCaries, this.toolStripSeparator2, this.mnuGreenCaries3, this.mnuGreenCaries4, this.mnuGreenCaries5 });
            this.ctxCaries.Name = "ctxCaries";
            // 
            // ctxDefect
            // 
            this.ctxDefect.Items.AddRange(new ToolStripItem[] { this.mnuErosion, this.mnuAtrission, this.mnuAbrasion, this.toolStripSeparator4, this.mnuHypomineralisation });
            this.ctxDefect.Name = "ctxDefect";
            // 
            // ctxEndo
            // 
            this.ctxEndo.Items.AddRange(new ToolStripItem[] { this.mnuPulpa, this.mnuNecrosis, this.mnuApical, this.mnuOtherEndo });
            this.ctxEndo.Name = "ctxEndo";
            // 
            // ctxFinance
            // 
            this.ctxFinance.Items.AddRange(new ToolStripItem[] { this.toolStripMenuItemGebyr, this.toolStripMenuItemRenter });
            this.ctxFinance.Name = "ctxFinance";
            // 
            // ctxTannSett
            // 
            this.ctxTannSett.Items.AddRange(new ToolStripItem[] { this.milksetToolStripMenuItem, this.toolStripSeparator3, this.permanent20ToolStripMenuItem, this.permanent28ToolStripMenuItem, this.permanent32ToolStripMenuItem });
            this.ctxTannSett.Name = "ctxTannSett";
            this.mnuCaries1.Name = "mnuCaries1";
            this.mnuCaries1.Text = "mnuCaries1";
            this.mnuCaries1.Click += new System.EventHandler(this.mnuCaries1_Click);
            this.mnuCaries2.Name = "mnuCaries2";
            this.mnuCaries2.Text = "mnuCaries2";
            this.mnuCaries2.Click += new System.EventHandler(this.mnuCaries2_Click);
            this.mnuCaries3.Name = "mnuCaries3";
            this.mnuCaries3.Text = "mnuCaries3";
            this.mnuCaries3.Click += new System.EventHandler(this.mnuCaries3_Click);
            this.mnuCaries4.Name = "mnuCaries4";
            this.mnuCaries4.Text = "mnuCaries4";
            this.mnuCaries4.Click += new System.EventHandler(this.mnuCaries4_Click);
            this.mnuCaries5.Name = "mnuCaries5";
            this.mnuCaries5.Text = "mnuCaries5";
            this.mnuCaries5.Click += new System.EventHandler(this.mnuCaries5_Click);
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.mnuSecondaryCaries.Name = "mnuSecondaryCaries";
            this.mnuSecondaryCaries.Text = "mnuSecondaryCaries";
            this.mnuSecondaryCaries.Click += new System.EventHandler(this.mnuCariesSecondary_Click);
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.mnuGreenCaries3.Name = "mnuGreenCaries3";
            this.mnuGreenCaries3.Text = "mnuGreenCaries3";
            this.mnuGreenCaries3.Click += new System.EventHandler(this.mnuGreenCaries3_Click);
            this.mnuGreenCaries4.Name = "mnuGreenCaries4";
            this.mnuGreenCaries4.Text = "mnuGreenCaries4";
            this.mnuGreenCaries4.Click += new System.EventHandler(this.mnuGreenCaries4_Click);
            this.mnuGreenCaries5.Name = "mnuGreenCaries5";
            this.mnuGreenCaries5.Text = "mnuGreenCaries5";
            this.mnuGreenCaries5.Click += new System.EventHandler(this.mnuGreenCaries5_Click);
            this.mnuErosion.Name = "mnuErosion";
            this.mnuErosion.Text = "mnuErosion";
            this.mnuErosion.Click += new System.EventHandler(this.mnuErosion_Click);
            this.mnuAtrission.Name = "mnuAtrission";
            this.mnuAtrission.Text = "mnuAtrission";
            this.mnuAtrission.Click += new System.EventHandler(this.mnuAtrission_Click);
            this.mnuAbrasion.Name = "mnuAbrasion";
            this.mnuAbrasion.Text = "mnuAbrasion";
            this.mnuAbrasion.Click += new System.EventHandler(this.mnuAbrasion_Click);
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            this.mnuHypomineralisation.Name = "mnuHypomineralisation";
            this.mnuHypomineralisation.Text = "mnuHypomineralisation";
            this.mnuHypomineralisation.Click += new System.EventHandler(this.mnuHypomineralisation_Click);
            this.mnuPulpa.Name = "mnuPulpa";
            this.mnuPulpa.Text = "mnuPulpa";
            this.mnuPulpa.Click += new System.EventHandler(this.mnuPulpa_Click);
            this.mnuNecrosis.Name = "mnuNecrosis";
            this.mnuNecrosis.Text = "mnuNecrosis";
            this.mnuNecrosis.Click += new System.EventHandler(this.mnuNecrosis_Click);
            this.mnuApical.Name = "mnuApical";
            this.mnuApical.Text = "mnuApical";
            this.mnuApical.Click += new System.EventHandler(this.mnuApical_Click);
            this.mnuOtherEndo.Name = "mnuOtherEndo";
            this.mnuOtherEndo.Text = "mnuOtherEndo";
            this.mnuOtherEndo.Click += new System.EventHandler(this.mnuOtherEndo_Click);
            this.toolStripMenuItemGebyr.Name = "toolStripMenuItemGebyr";
            this.toolStripMenuItemGebyr.Text = "toolStripMenuItemGebyr";
            this.toolStripMenuItemGebyr.Click += new System.EventHandler(this.toolStripMenuItemGebyr_Click);
            this.toolStripMenuItemRenter.Name = "toolStripMenuItemRenter";
            this.toolStripMenuItemRenter.Text = "toolStripMenuItemRenter";
            this.toolStripMenuItemRenter.Click += new System.EventHandler(this.toolStripMenuItemRenter_Click);
            this.milksetToolStripMenuItem.Name = "milksetToolStripMenuItem";
            this.milksetToolStripMenuItem.Text = "milksetToolStripMenuItem";
            this.milksetToolStripMenuItem.Click += new System.EventHandler(this.milksetToolStripMenuItem_Click);
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.permanent20ToolStripMenuItem.Name = "permanent20ToolStripMenuItem";
            this.permanent20ToolStripMenuItem.Text = "permanent20ToolStripMenuItem";
            this.permanent20ToolStripMenuItem.Click += new System.EventHandler(this.permanentToolStripMenuItem_Click);
            this.permanent28ToolStripMenuItem.Name = "permanent28ToolStripMenuItem";
            this.permanent28ToolStripMenuItem.Text = "permanent28ToolStripMenuItem";
            this.permanent28ToolStripMenuItem.Click += new System.EventHandler(this.permanentToolStripMenuItem_Click);
            this.permanent32ToolStripMenuItem.Name = "permanent32ToolStripMenuItem";
            this.permanent32ToolStripMenuItem.Text = "permanent32ToolStripMenuItem";
            this.permanent32ToolStripMenuItem.Click += new System.EventHandler(this.permanentToolStripMenuItem_Click);
            this.mnuErosion1.Name = "mnuErosion1";
            this.mnuErosion1.Text = "mnuErosion1";
            this.mnuErosion1.Click += new System.EventHandler(this.mnuErosion1_Click);
            this.mnuErosion2.Name = "mnuErosion2";
            this.mnuErosion2.Text = "mnuErosion2";
            this.mnuErosion2.Click += new System.EventHandler(this.mnuErosion2_Click);
            this.mnuErosion3.Name = "mnuErosion3";
            this.mnuErosion3.Text = "mnuErosion3";
            this.mnuErosion3.Click += new System.EventHandler(this.mnuErosion3_Click);
            this.mnuErosion4.Name = "mnuErosion4";
            this.mnuErosion4.Text = "mnuErosion4";
            this.mnuErosion4.Click += new System.EventHandler(this.mnuErosion4_Click);
            this.mnuErosion.DropDownItems.AddRange(new ToolStripItem[] { this.mnuErosion1, this.mnuErosion2, this.mnuErosion3, this.mnuErosion4 });
            // 
            // RecordGraphicsPanel
            // 
            this.Controls.Add(this.cmdDayNote);
            this.Controls.Add(this.recordGraphics1);
            this.Controls.Add(this.statusDiagnosisExplorerBar);
            this.Controls.Add(this.previousExplorerBar);
            this.Controls.Add(this.plannedExplorerBar);
            this.Controls.Add(this.completedExplorerBar);
            this.Name = "RecordGraphicsPanel";
            this.Size = new System.Drawing.Size(969, 384);
            this.Load += new System.EventHandler(this.RecordGraphicsPanel_Load);
            ((System.ComponentModel.ISupportInitialize)(this.statusDiagnosisExplorerBar)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.previousExplorerBar)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.plannedExplorerBar)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.completedExplorerBar)).EndInit();
            this.ctxCaries.ResumeLayout(false);
            this.ctxDefect.ResumeLayout(false);
            this.ctxEndo.ResumeLayout(false);
            this.ctxFinance.ResumeLayout(false);
            this.ctxTannSett.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
