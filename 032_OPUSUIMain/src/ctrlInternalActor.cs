// Used by frmTreatmentList's selection and owner boxes (055's frmAppointmentStatistics names it as
// OPUS.UI.Main.ctrlInternalActor): the choice of an internal actor level, enterprise, business or employee, each a
// radio button with its combo. The combos are filled from 022's DSControlFiller (DataSource): the enterprises, the
// businesses of the chosen enterprise (EnterpriseBusiness) and the employees of the chosen business (BusinessEmployee,
// only the active ones with OnlyActiveEmployee). The radio chosen enables its combo and those above it. The callers'
// handlers are told of a radio's change (its Checked) and of a combo's change (its index); DisableCboLayout is set
// while the control fills the combos itself, so that they can pass over those changes.
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class ctrlInternalActor : UserControl
    {
        public delegate void CheckedChangedHandler(bool isChecked);
        public delegate void SelectedIndexChangedHandler(int selectedIndex);

        public OpusRadioButton optEnterprise = new OpusRadioButton();
        public OpusRadioButton optBusiness = new OpusRadioButton();
        public OpusRadioButton optEmployee = new OpusRadioButton();
        public OpusComboBox cboEnterprise = new OpusComboBox();
        public OpusComboBox cboBusiness = new OpusComboBox();
        public OpusComboBox cboEmployee = new OpusComboBox();

        public CheckedChangedHandler EnterpriseCheckedChanged { get; set; }
        public CheckedChangedHandler BusinessCheckedChanged { get; set; }
        public CheckedChangedHandler EmployeeCheckedChanged { get; set; }
        public SelectedIndexChangedHandler EnterpriseSelectedIndexChanged { get; set; }
        public SelectedIndexChangedHandler BusinessSelectedIndexChanged { get; set; }
        public SelectedIndexChangedHandler EmployeeSelectedIndexChanged { get; set; }

        public DSControlFiller DataSource { get; set; }
        public bool OnlyActiveEmployee { get; set; }
        public bool DisableCboLayout { get; private set; }
        // 055's frmAppointmentStatistics sets VisualLink: each combo lists the rows of the level chosen above; without
        // it every business and every employee is listed.
        public bool VisualLink { get; set; } = true;

        public ctrlInternalActor()
        {
            int y = 0;
            foreach (OpusRadioButton opt in new[] { optEnterprise, optBusiness, optEmployee })
            {
                opt.SetBounds(0, y + 2, 100, 20);
                Controls.Add(opt);
                y += 24;
            }
            y = 0;
            foreach (OpusComboBox cbo in new[] { cboEnterprise, cboBusiness, cboEmployee })
            {
                cbo.DropDownStyle = ComboBoxStyle.DropDownList;
                cbo.SetBounds(104, y, 176, 21);
                cbo.Anchor = AnchorStyles.Left | AnchorStyles.Top | AnchorStyles.Right;
                Controls.Add(cbo);
                y += 24;
            }
            optEnterprise.Text = OPUS.UI.General.Properties.Resources.ResText_Enterprise;
            optBusiness.Text = OPUS.UI.General.Properties.Resources.ResText_Business;
            optEmployee.Text = OPUS.UI.General.Properties.Resources.ResText_Employee;
            Size = new Size(284, 73);

            optEnterprise.CheckedChanged += (s, e) => OnLevelChanged(optEnterprise, EnterpriseCheckedChanged);
            optBusiness.CheckedChanged += (s, e) => OnLevelChanged(optBusiness, BusinessCheckedChanged);
            optEmployee.CheckedChanged += (s, e) => OnLevelChanged(optEmployee, EmployeeCheckedChanged);
            cboEnterprise.SelectedIndexChanged += (s, e) =>
            {
                if (!DisableCboLayout)
                    FillBusinesses();
                EnterpriseSelectedIndexChanged?.Invoke(cboEnterprise.SelectedIndex);
            };
            cboBusiness.SelectedIndexChanged += (s, e) =>
            {
                if (!DisableCboLayout)
                    FillEmployees();
                BusinessSelectedIndexChanged?.Invoke(cboBusiness.SelectedIndex);
            };
            cboEmployee.SelectedIndexChanged += (s, e) => EmployeeSelectedIndexChanged?.Invoke(cboEmployee.SelectedIndex);
            EnableCombos();
        }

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

        /// <summary>Fills the three combos from DataSource, each with the first row of the level above.</summary>
        public void Fill()
        {
            if (DataSource == null)
                return;
            Bind(cboEnterprise, new DataView(DataSource.Enterprise, "", "CompanyName", DataViewRowState.CurrentRows), "ActorID", "CompanyName");
            FillBusinesses();
        }

        private void FillBusinesses()
        {
            if (DataSource == null)
                return;
            string filter = VisualLink && cboEnterprise.SelectedValue is int ? "Enterprise_ID = " + (int)cboEnterprise.SelectedValue : "";
            Bind(cboBusiness, new DataView(DataSource.EnterpriseBusiness, filter, "CompanyName", DataViewRowState.CurrentRows), "Business_ID", "CompanyName");
            FillEmployees();
        }

        private void FillEmployees()
        {
            if (DataSource == null)
                return;
            string filter = VisualLink && cboBusiness.SelectedValue is int ? "Business_ID = " + (int)cboBusiness.SelectedValue : "";
            if (OnlyActiveEmployee)
                filter = (filter.Length > 0 ? filter + " AND " : "") + "Active = true";
            DataTable employees = new DataView(DataSource.BusinessEmployee, filter, "DisplayedName", DataViewRowState.CurrentRows)
                .ToTable(true, "Employee_ID", "DisplayedName");
            Bind(cboEmployee, employees.DefaultView, "Employee_ID", "DisplayedName");
        }

        private void Bind(OpusComboBox cbo, DataView view, string valueMember, string displayMember)
        {
            bool disabled = DisableCboLayout;
            DisableCboLayout = true;
            try
            {
                cbo.DataSource = null;
                cbo.DisplayMember = displayMember;
                cbo.ValueMember = valueMember;
                cbo.DataSource = view;
                cbo.SelectedIndex = view.Count > 0 ? 0 : -1;
            }
            finally
            {
                DisableCboLayout = disabled;
            }
        }

        private void OnLevelChanged(OpusRadioButton opt, CheckedChangedHandler handler)
        {
            EnableCombos();
            handler?.Invoke(opt.Checked);
        }

        private void EnableCombos()
        {
            cboEnterprise.Enabled = optEnterprise.Checked || optBusiness.Checked || optEmployee.Checked;
            cboBusiness.Enabled = optBusiness.Checked || optEmployee.Checked;
            cboEmployee.Enabled = optEmployee.Checked;
        }
    }
}
