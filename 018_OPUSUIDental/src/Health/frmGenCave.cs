// The cave editor, opened by frmHealthToolBox.cmdEditCave_Click (new frmGenCave(), ShowDialog, then the caller fetches the
// health data again); its texts are named in Properties/Resources (frmGenCave_Text, _GroupOfDisease,
// _ColHeader1, _ColHeader2). It lists the health fields
// (009 GetHealthField, 0 the generic ones) with their group, name and whether a ticked field generates a cave
// (GenCave); OK saves the changed fields (009 UpdateHealthField, by the active employee).
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Dental.Health
{
    public class frmGenCave : frmBase
    {
        private DataGridView gridFields;
        private OpusButton btnOK;
        private OpusButton btnCancel;
        /// <summary>
        /// Filled once in the constructor. The grid edits its HealthField table in place, so the
        /// row states hold the user's edits until OK.
        /// </summary>
        private DataSet _dsHealthField;

        public frmGenCave()
        {
            InitializeComponent();
            _dsHealthField = OpusGlobal.Instance().DentalWebService.GetHealthField(0);
            gridFields.DataSource = _dsHealthField.Tables["HealthField"];
        }

        private void btnOK_Click(object sender, System.EventArgs e)
        {
            try
            {
                // Commits a cell still being edited, such as a just-ticked check box, to the
                // table. Without this, GetChanges could miss the last edit.
                gridFields.EndEdit();
                // GetChanges returns null when nothing was edited, so no update is sent and OK
                // still closes the dialog.
                DataSet changes = _dsHealthField.GetChanges();
                if (changes != null)
                    OpusGlobal.Instance().DentalWebService.UpdateHealthField(changes, OpusGlobal.Instance().ActiveEmployee.ActorID);
                // Set only after the update returns. A failure goes to HandleError and leaves the
                // dialog open.
                DialogResult = DialogResult.OK;
            }
            catch (System.Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// GenCave is the only editable column, and rows can't be added or deleted, so the only
        /// changes OK can send are GenCave values.
        /// </summary>
        private void InitializeComponent()
        {
            gridFields = new DataGridView();
            btnOK = new OpusButton();
            btnCancel = new OpusButton();
            SuspendLayout();
            gridFields.AutoGenerateColumns = false;
            gridFields.AllowUserToAddRows = false;
            gridFields.AllowUserToDeleteRows = false;
            gridFields.Columns.Add(new DataGridViewTextBoxColumn { DataPropertyName = "HealthFieldType", HeaderText = Properties.Resources.frmGenCave_GroupOfDisease, ReadOnly = true });
            gridFields.Columns.Add(new DataGridViewTextBoxColumn { DataPropertyName = "FieldName", HeaderText = Properties.Resources.frmGenCave_ColHeader1, ReadOnly = true, AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill });
            gridFields.Columns.Add(new DataGridViewCheckBoxColumn { DataPropertyName = "GenCave", HeaderText = Properties.Resources.frmGenCave_ColHeader2 });
            gridFields.Location = new Point(12, 12);
            gridFields.Size = new Size(460, 380);
            btnOK.Location = new Point(316, 402);
            btnOK.Size = new Size(75, 23);
            btnOK.Text = "OK";
            btnOK.Click += btnOK_Click;
            btnCancel.Location = new Point(397, 402);
            btnCancel.Size = new Size(75, 23);
            btnCancel.Text = "Cancel";
            btnCancel.DialogResult = DialogResult.Cancel;
            CancelButton = btnCancel;
            ClientSize = new Size(484, 437);
            Controls.Add(gridFields);
            Controls.Add(btnOK);
            Controls.Add(btnCancel);
            Text = Properties.Resources.frmGenCave_Text;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ResumeLayout(false);
        }
    }
}
