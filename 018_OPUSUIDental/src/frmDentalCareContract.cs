// Opened by UISeTVR2008.OpenSeDentalCareContract
// (new frmDentalCareContract(businessID, patientID), ShowDialog; on OK it hands back SePreDefDentalCareContractID, ATB1,
// ATB2, StartDate, Diagnosis, STB and STBCause), which 007's frmJrLinje opens through OpusGlobal when a subscription's
// control group is chosen. The business's predefined contracts (009 GetSePreDefDentalContractByBusinessID, as
// frmSePreDefDentalContract reads them) are offered; Diagnosis is the chosen contract's condition codes.
// frmJrLinje takes ATB1/ATB2 and STB as the contract's amounts (CDec: ATBDemandAmount, STBAmount) and Diagnosis as a
// List(Of String): a ticked ATB is the patient's ATB amount of that number and STB the patient's available STB amount
// (SeFKPatientActor, as frmTVR2008 reads the ATB amounts).
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
    public class frmDentalCareContract : frmBase
    {
        private ComboBox cboContract;
        private DateTimePicker dtpStartDate;
        private CheckBox chkATB1;
        private CheckBox chkATB2;
        private CheckBox chkSTB;
        private NumericUpDown numSTBCause;
        private OpusButton btnOK;
        private OpusButton btnCancel;
        private readonly DataSet _dsContract;
        private readonly OPUS.Data.Dental.SeFKPatient _fkPatient;

        public frmDentalCareContract(int businessID, int patientID)
        {
            InitializeComponent();
            _dsContract = OpusGlobal.Instance().DentalWebService.GetSePreDefDentalContractByBusinessID(businessID);
            cboContract.DisplayMember = "Name";
            cboContract.ValueMember = "SePreDefDentalContractID";
            cboContract.DataSource = _dsContract.Tables["SePreDefDentalContract"];
            _fkPatient = new OPUS.Data.Dental.SeFKPatient(OpusGlobal.Instance().DentalWebService.GetSeFKPatientByActorID(patientID));
        }

        public int SePreDefDentalCareContractID
        {
            get { return cboContract.SelectedValue == null ? -1 : Functions.NotDBNullInt(cboContract.SelectedValue); }
        }

        public decimal ATB1 { get { return chkATB1.Checked ? _fkPatient.Amount1 : 0; } }

        public decimal ATB2 { get { return chkATB2.Checked ? _fkPatient.Amount2 : 0; } }

        public DateTime StartDate { get { return dtpStartDate.Value.Date; } }

        public List<string> Diagnosis
        {
            get
            {
                List<string> codes = new List<string>();
                if (_dsContract.Tables.Contains("SePreDefDentalContractDiagnosis"))
                    foreach (DataRow row in _dsContract.Tables["SePreDefDentalContractDiagnosis"].Select("SePreDefDentalContract_ID = " + SePreDefDentalCareContractID))
                        codes.Add(Functions.NotDBNullString(row["DiagnosisCode"]));
                return codes;
            }
        }

        public decimal STB { get { return chkSTB.Checked ? _fkPatient.StbAmountAvailable : 0; } }

        public int STBCause { get { return chkSTB.Checked ? (int)numSTBCause.Value : 0; } }

        private void InitializeComponent()
        {
            cboContract = new ComboBox();
            dtpStartDate = new DateTimePicker();
            chkATB1 = new CheckBox();
            chkATB2 = new CheckBox();
            chkSTB = new CheckBox();
            numSTBCause = new NumericUpDown();
            btnOK = new OpusButton();
            btnCancel = new OpusButton();
            SuspendLayout();
            cboContract.DropDownStyle = ComboBoxStyle.DropDownList;
            cboContract.Location = new Point(12, 12);
            cboContract.Size = new Size(280, 21);
            dtpStartDate.Location = new Point(12, 42);
            dtpStartDate.Size = new Size(140, 20);
            chkATB1.Location = new Point(12, 72);
            chkATB1.Text = "ATB 1";
            chkATB2.Location = new Point(152, 72);
            chkATB2.Text = "ATB 2";
            chkSTB.Location = new Point(12, 100);
            chkSTB.Text = "STB";
            numSTBCause.Location = new Point(152, 100);
            numSTBCause.Size = new Size(60, 20);
            btnOK.Location = new Point(136, 134);
            btnOK.Size = new Size(75, 23);
            btnOK.Text = "OK";
            btnOK.DialogResult = DialogResult.OK;
            btnCancel.Location = new Point(217, 134);
            btnCancel.Size = new Size(75, 23);
            btnCancel.Text = "Cancel";
            btnCancel.DialogResult = DialogResult.Cancel;
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            ClientSize = new Size(304, 169);
            Controls.AddRange(new Control[] { cboContract, dtpStartDate, chkATB1, chkATB2, chkSTB, numSTBCause, btnOK, btnCancel });
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ResumeLayout(false);
        }
    }
}
