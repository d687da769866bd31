// Members of the customer change.
// RefreshCustomerMenu (called when the active customer, user or language changes) lists the last customers that 009's
// OpusGlobal.SetLatestCustomers keeps in setting group 400, slots 1-10 ("ActorID;CustomerNumber Name", newest first),
// under the Archive menu; an entry's Tag is its CustomerMenuObject, which mnuLastCustomer_Click activates, and the list
// ends with "Empty list" (mnuEmptyLastCustomer_Click). ClearCustomerData hides the patient bar's note buttons, which
// RefreshActiveCustomerData shows again for the new customer (NBActorVisible, NBHealthVisible); ChangePatientImaging
// hands the new patient to the imaging program (007's Service.ChangePatientImagingSoftware), as OpenImagingSoftware
// starts it. ToggleEconomyButton gives the economy button its caption by the rule the business refresh applies.
// UpdateTranslations translates the open windows after a language change. menuCommon_DropDownOpening, which the
// designer attaches to the main menus, applies the active user's permissions again before a menu opens.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.Main.Properties;

namespace OPUS.Main
{
    /// <summary>A last-customers menu entry's Tag: the customer it activates.</summary>
    public class CustomerMenuObject
    {
        public CustomerMenuObject(int customerID)
        {
            CustomerID = customerID;
        }

        public int CustomerID { get; private set; }
    }

    public sealed partial class frmOPUS
    {
        private readonly List<ToolStripItem> _customerMenuItems = new List<ToolStripItem>();

        private void RefreshCustomerMenu()
        {
            foreach (ToolStripItem item in _customerMenuItems)
            {
                menuArchive.DropDownItems.Remove(item);
                item.Dispose();
            }
            _customerMenuItems.Clear();

            OPUS.General.GroupSetting latest = new OpusSetting(false).GetSettingGroup(400);
            for (int i = 1; i <= 10; i++)
            {
                string value = Convert.ToString(latest[i].Value);
                int separator = value.IndexOf(';');
                int customerID;
                if (separator <= 0 || !int.TryParse(value.Substring(0, separator), out customerID))
                    continue;
                if (_customerMenuItems.Count == 0)
                    _customerMenuItems.Add(new ToolStripSeparator());
                ToolStripMenuItem item = new ToolStripMenuItem(value.Substring(separator + 1));
                item.Tag = new CustomerMenuObject(customerID);
                item.Click += new EventHandler(this.mnuLastCustomer_Click);
                _customerMenuItems.Add(item);
            }
            if (_customerMenuItems.Count > 0)
            {
                ToolStripMenuItem empty = new ToolStripMenuItem(Resources.OPUS_menuEmptyLastCustomer_Text);
                empty.Click += new EventHandler(this.mnuEmptyLastCustomer_Click);
                _customerMenuItems.Add(empty);
            }
            menuArchive.DropDownItems.AddRange(_customerMenuItems.ToArray());
        }

        private bool NBActorVisible
        {
            get { return cmdNBCust.Visible; }
            set { cmdNBCust.Visible = value; }
        }

        private bool NBHealthVisible
        {
            get { return cmdNBHealth.Visible; }
            set { cmdNBHealth.Visible = value; }
        }

        private void ClearCustomerData()
        {
            foreach (Control button in flowLayoutPanel1.Controls)
            {
                if (button is Button)
                {
                    button.Visible = false;
                    toolTip.SetToolTip(button, "");
                }
            }
            toolTip.SetToolTip(_cmdPatient, "");
        }

        private void ChangePatientImaging()
        {
            ClassicServiceObject.ChangePatientImagingSoftware(this.Handle.ToInt32(), false, 0);
        }

        private void ToggleEconomyButton()
        {
            if (_objGlobal.App.EconomyType != EconomyType.SIE5_UsingSIE5Only)
                return;
            string text = ClassicServiceObject.GetUsingOfSIEXML() ? Resources.OPUS_cmdOpusEconomy_Text : Resources.OPUS_cmdEconomy_Text;
            _cmdEconomy.Text = text;
            toolTip.SetToolTip(_cmdEconomy, text);
        }

        private void UpdateTranslations()
        {
            foreach (Form child in this.MdiChildren)
            {
                OPUS.UI.General.frmBase window = child as OPUS.UI.General.frmBase;
                if (window != null)
                    window.Translate();
            }
        }

        private void menuCommon_DropDownOpening(object sender, EventArgs e)
        {
            try
            {
                UpdateDynamicPermissions();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>
        /// Closes the open windows (closeWindows) and leaves the main window without a patient: after a patient's record is
        /// locked, and when the user who logs in to unlock it lacks the right.
        /// </summary>
        private void CloseAndResetOpus(bool closeWindows)
        {
            if (closeWindows)
                CloseOpenWindows();
            DeselectPatient();
        }
    }
}
