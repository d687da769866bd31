// Opened by frmHealth.GenerateNewMedication
// (new frmMedicine(dsHealth, ref newRecords, ref deletedIds); on OK the caller adds each new medicament to the health
// declaration and removes each deleted one). A checked list of the medicaments that 018's frmMedicineManager marks
// active (009 GetAllMedicament), those of the declaration checked (frmHealth hands in
// today's unsigned one, the only one that may be edited);
// OK hands back the newly checked ones and the IDs of the unchecked ones.
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Dental.Health
{
    public class frmMedicine : frmBase
    {
        private CheckedListBox lstMedicaments;
        private OpusButton btnOK;
        private OpusButton btnCancel;
        private readonly List<CboItemOpus> _newRecords;
        private readonly List<int> _deletedIds;
        private readonly List<int> _inUse = new List<int>();

        public frmMedicine(DataSet dsHealth, ref List<CboItemOpus> newRecords, ref List<int> deletedIds)
        {
            InitializeComponent();
            _newRecords = newRecords;
            _deletedIds = deletedIds;

            foreach (DataRow use in dsHealth.Tables["UseOfMedicament"].Rows)
                if (use.RowState != DataRowState.Deleted)
                    _inUse.Add((int)use["Medicament_ID"]);

            DataSet dsMedicament = OpusGlobal.Instance().DentalWebService.GetAllMedicament();
            foreach (DataRow row in dsMedicament.Tables["Medicament"].Select("Active = true", "MedicamentName"))
            {
                int id = (int)row["MedicamentID"];
                lstMedicaments.Items.Add(new CboItemOpus(id, Functions.NotDBNullString(row["MedicamentName"])), _inUse.Contains(id));
            }
            btnOK.Click += btnOK_Click;
        }

        private void btnOK_Click(object sender, System.EventArgs e)
        {
            for (int i = 0; i < lstMedicaments.Items.Count; i++)
            {
                CboItemOpus item = (CboItemOpus)lstMedicaments.Items[i];
                bool isChecked = lstMedicaments.GetItemChecked(i);
                if (isChecked && !_inUse.Contains(item.ID))
                    _newRecords.Add(item);
                else if (!isChecked && _inUse.Contains(item.ID))
                    _deletedIds.Add(item.ID);
            }
        }

        private void InitializeComponent()
        {
            lstMedicaments = new CheckedListBox();
            btnOK = new OpusButton();
            btnCancel = new OpusButton();
            SuspendLayout();
            lstMedicaments.Location = new Point(12, 12);
            lstMedicaments.Size = new Size(300, 300);
            lstMedicaments.CheckOnClick = true;
            btnOK.Location = new Point(156, 322);
            btnOK.Size = new Size(75, 23);
            btnOK.Text = "OK";
            btnOK.DialogResult = DialogResult.OK;
            btnCancel.Location = new Point(237, 322);
            btnCancel.Size = new Size(75, 23);
            btnCancel.Text = "Cancel";
            btnCancel.DialogResult = DialogResult.Cancel;
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            ClientSize = new Size(324, 357);
            Controls.Add(lstMedicaments);
            Controls.Add(btnOK);
            Controls.Add(btnCancel);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ResumeLayout(false);
        }
    }
}
