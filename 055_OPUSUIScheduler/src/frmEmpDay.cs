// The form of EmpDayUI that shows the active employee's day. It holds what EmpDayUI reads: the grid opusAppGrid1 and a tool bar whose buttons EmpDayUI tells
// apart by their Tag ("cmdShowTimeLine", pushed while the grid shows its time line, and "cmdRefresh"), handed on
// through the ToolBar_ButtonClick event. The caption is the string resource frmEmpDay_Text.
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// Day view of the active employee: a tool bar over the appointment grid.
    /// </summary>
    internal class frmEmpDay : frmBase
    {
        public OpusAppGrid opusAppGrid1;
        private ToolBar toolBar;
        private ToolBarButton cmdShowTimeLine;
        private ToolBarButton cmdRefresh;

        public event ToolBarButtonClickEventHandler ToolBar_ButtonClick;

        public frmEmpDay()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            opusAppGrid1 = new OpusAppGrid();
            toolBar = new ToolBar();
            cmdShowTimeLine = new ToolBarButton();
            cmdRefresh = new ToolBarButton();
            SuspendLayout();

            cmdShowTimeLine.Style = ToolBarButtonStyle.ToggleButton;
            cmdShowTimeLine.Tag = "cmdShowTimeLine";
            cmdShowTimeLine.Text = OPUS.General.Functions.GetLeftText(Properties.Resources.frmScheduler_toolStripButtonClock_Text);
            cmdShowTimeLine.ToolTipText = OPUS.General.Functions.GetRightText(Properties.Resources.frmScheduler_toolStripButtonClock_Text);
            cmdRefresh.Tag = "cmdRefresh";
            cmdRefresh.Text = Properties.Resources.frmScheduler_cmdRefresh_Text;

            toolBar.Appearance = ToolBarAppearance.Flat;
            toolBar.ButtonSize = new System.Drawing.Size(23, 22);
            toolBar.Buttons.AddRange(new[] { cmdShowTimeLine, cmdRefresh });
            toolBar.ShowToolTips = true;
            toolBar.TextAlign = ToolBarTextAlign.Right;
            toolBar.ButtonClick += (sender, e) => ToolBar_ButtonClick?.Invoke(sender, e);

            opusAppGrid1.Dock = DockStyle.Fill;

            ClientSize = new System.Drawing.Size(300, 600);
            Controls.Add(opusAppGrid1);
            Controls.Add(toolBar);
            Name = "frmEmpDay";
            Text = Properties.Resources.frmEmpDay_Text;
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
