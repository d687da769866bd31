// Written from its callers (055's frmAppointmentStatistics; 032's frmTreatmentList names it too): the choice of an
// enterprise, a business or an employee, each an option with its combo, filled from the control filler data set
// (DSControlFiller) that the caller hands in as DataSource. With VisualLink the combos follow each other: an
// enterprise's businesses (EnterpriseBusiness), a business's employees (BusinessEmployee). The option and combo
// changes are handed on through the handler fields the callers set (and clear, assigning null).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class ctrlInternalActor : UserControl
    {
        public OpusRadioButton optEnterprise;
        public OpusRadioButton optBusiness;
        public OpusRadioButton optEmployee;
        public OpusComboBox cboEnterprise;
        public OpusComboBox cboBusiness;
        public OpusComboBox cboEmployee;

        public EventHandler EnterpriseCheckedChanged;
        public EventHandler BusinessCheckedChanged;
        public EventHandler EmployeeCheckedChanged;
        public EventHandler EnterpriseSelectedIndexChanged;
        public EventHandler BusinessSelectedIndexChanged;
        public EventHandler EmployeeSelectedIndexChanged;

        private bool _filling;

        public ctrlInternalActor()
        {
            optEnterprise = new OpusRadioButton();
            optBusiness = new OpusRadioButton();
            optEmployee = new OpusRadioButton();
            cboEnterprise = new OpusComboBox();
            cboBusiness = new OpusComboBox();
            cboEmployee = new OpusComboBox();
            int y = 2;
            foreach (OpusRadioButton o in new[] { optEnterprise, optBusiness, optEmployee })
            {
                o.SetBounds(2, y, 100, 21);
                o.CheckedChanged += new EventHandler(opt_CheckedChanged);
                y += 26;
            }
            y = 2;
            foreach (OpusComboBox c in new[] { cboEnterprise, cboBusiness, cboEmployee })
            {
                c.SetBounds(106, y, 200, 21);
                c.DropDownStyle = ComboBoxStyle.DropDownList;
                c.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
                c.Enabled = false;
                c.SelectedIndexChanged += new EventHandler(cbo_SelectedIndexChanged);
                y += 26;
            }
            optEnterprise.Name = "optEnterprise";
            optBusiness.Name = "optBusiness";
            optEmployee.Name = "optEmployee";
            Controls.AddRange(new Control[] { optEnterprise, optBusiness, optEmployee, cboEnterprise, cboBusiness, cboEmployee });
            Size = new System.Drawing.Size(310, 80);
        }

        public object DataSource { get; set; }

        public bool VisualLink { get; set; }

        public bool EnterpriseSelected
        {
            get { return optEnterprise.Checked; }
            set { optEnterprise.Checked = value; }
        }

        public bool BusinessSelected
        {
            get { return optBusiness.Checked; }
            set { optBusiness.Checked = value; }
        }

        public bool EmployeeSelected
        {
            get { return optEmployee.Checked; }
            set { optEmployee.Checked = value; }
        }

        // Fills the three combos from DataSource: the enterprises, the active businesses and the active employees.
        public void Fill()
        {
            DSControlFiller ds = (DSControlFiller)DataSource;
            _filling = true;
            try
            {
                Bind(cboEnterprise, new DataView(ds.Enterprise, "", "CompanyName", DataViewRowState.CurrentRows), "CompanyName", "ActorID");
                FillBusinesses();
                FillEmployees();
            }
            finally
            {
                _filling = false;
            }
        }

        // An enterprise's businesses when linked and an enterprise is chosen; else every active business.
        private void FillBusinesses()
        {
            DSControlFiller ds = (DSControlFiller)DataSource;
            if (VisualLink && cboEnterprise.SelectedValue is int)
                Bind(cboBusiness, new DataView(ds.EnterpriseBusiness, "Enterprise_ID = " + (int)cboEnterprise.SelectedValue, "CompanyName",
                    DataViewRowState.CurrentRows), "CompanyName", "Business_ID");
            else
                Bind(cboBusiness, new DataView(ds.Business, "Active = true AND ActiveLicense = true", "CompanyName", DataViewRowState.CurrentRows),
                    "CompanyName", "ActorID");
        }

        // A business's employees when linked and a business is chosen; else every active employee.
        private void FillEmployees()
        {
            DSControlFiller ds = (DSControlFiller)DataSource;
            if (VisualLink && cboBusiness.SelectedValue is int)
                Bind(cboEmployee, new DataView(ds.BusinessEmployee, "Business_ID = " + (int)cboBusiness.SelectedValue +
                    " AND Active = true AND ActiveLicense = true", "DisplayedName", DataViewRowState.CurrentRows), "DisplayedName", "Employee_ID");
            else
                Bind(cboEmployee, new DataView(ds.Employee, "Active = true AND ActiveLicense = true", "DisplayedName", DataViewRowState.CurrentRows),
                    "DisplayedName", "ActorID");
        }

        private static void Bind(OpusComboBox cbo, DataView view, string display, string value)
        {
            cbo.DataSource = null;
            cbo.DisplayMember = display;
            cbo.ValueMember = value;
            cbo.DataSource = view;
        }

        // The chosen option's combo is the one in use.
        private void opt_CheckedChanged(object sender, EventArgs e)
        {
            cboEnterprise.Enabled = optEnterprise.Checked;
            cboBusiness.Enabled = optBusiness.Checked;
            cboEmployee.Enabled = optEmployee.Checked;
            EventHandler handler = sender == optEnterprise ? EnterpriseCheckedChanged : sender == optBusiness ? BusinessCheckedChanged : EmployeeCheckedChanged;
            if (handler != null)
                handler(this, e);
        }

        private void cbo_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (_filling)
                return;
            if (VisualLink && sender == cboEnterprise && DataSource != null)
                FillBusinesses();
            if (VisualLink && sender != cboEmployee && DataSource != null)
                FillEmployees();
            EventHandler handler = sender == cboEnterprise ? EnterpriseSelectedIndexChanged : sender == cboBusiness ? BusinessSelectedIndexChanged : EmployeeSelectedIndexChanged;
            if (handler != null)
                handler(this, e);
        }
    }
}
