// Opened by BusinessUI's terminal button (then the business's available terminals and its link are read again): the pay
// terminals of the installation, the physical terminals and the logical terminals under the
// chosen one, as 009's GetPayTerminals gives them (tables PayTerminalPhysical and PayTerminalLogical, relation
// PhysicalToLogical); Save hands the changed rows to SaveDynamicPayTerminal. Layout: two grids, Save and Close.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public class frmPayTerminalConfig : frmBase
    {
        /// <summary>
        /// The controls come from the field initializers and the constructor; there is no designer
        /// InitializeComponent, so layout changes go in the constructor.
        /// </summary>
        private readonly DataGridView dgvPhysical = new DataGridView();
        private readonly DataGridView dgvLogical = new DataGridView();
        private readonly OpusButton cmdSave = new OpusButton();
        private readonly OpusButton cmdClose = new OpusButton();
        private readonly BindingSource bsPhysical = new BindingSource();
        private readonly BindingSource bsLogical = new BindingSource();
        /// <summary>
        /// Null until the first load succeeds; while it is null, cmdSave_Click returns at once.
        /// </summary>
        private DataSet _dsTerminals;

        public frmPayTerminalConfig()
        {
            Name = "frmPayTerminalConfig";
            Text = Name;
            ClientSize = new System.Drawing.Size(640, 440);
            StartPosition = FormStartPosition.CenterParent;
            dgvPhysical.SetBounds(10, 10, 620, 180);
            dgvLogical.SetBounds(10, 200, 620, 190);
            cmdSave.Text = OPUS.UI.General.Properties.Resources.ResText_Save;
            cmdSave.SetBounds(450, 400, 85, 28);
            cmdSave.Click += cmdSave_Click;
            cmdClose.Text = Resources.ResText_Close;
            cmdClose.DialogResult = DialogResult.Cancel;
            cmdClose.SetBounds(545, 400, 85, 28);
            Controls.AddRange(new Control[] { dgvPhysical, dgvLogical, cmdSave, cmdClose });
            CancelButton = cmdClose;
            Load += frmPayTerminalConfig_Load;
        }

        private void frmPayTerminalConfig_Load(object sender, EventArgs e)
        {
            try
            {
                // A failed read shows the message and leaves the bindings as they were; after a
                // first failure, both grids stay empty.
                _dsTerminals = OpusGlobal.Instance().MainWebService.GetPayTerminals();
                bsPhysical.DataSource = _dsTerminals;
                bsPhysical.DataMember = "PayTerminalPhysical";
                // With bsPhysical as source and the relation as member, the lower grid shows only
                // the logical terminals of the physical row current in the upper grid.
                bsLogical.DataSource = bsPhysical;
                bsLogical.DataMember = "PhysicalToLogical";
                dgvPhysical.DataSource = bsPhysical;
                dgvLogical.DataSource = bsLogical;
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }

        private void cmdSave_Click(object sender, EventArgs e)
        {
            if (_dsTerminals == null)
                return;
            // Validate and both EndEdit calls commit the cell and row edits into the DataSet;
            // without them the last edit would be missing from HasChanges and from the save.
            Validate();
            bsLogical.EndEdit();
            bsPhysical.EndEdit();
            if (!_dsTerminals.HasChanges())
                return;
            try
            {
                // The returned set is stored, then the load handler reads GetPayTerminals again
                // and rebinds both grids to that read.
                _dsTerminals = OpusGlobal.Instance().MainWebService.SaveDynamicPayTerminal(_dsTerminals);
                frmPayTerminalConfig_Load(sender, e);
            }
            catch (Exception ex)
            {
                // On failure the edited rows stay in _dsTerminals and the grids, so Save can be
                // pressed again.
                UserMessage.ShowError(ex.Message);
            }
        }
    }
}
