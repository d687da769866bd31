/*
 * Runs the dialog for creating a new price list. On construction it loads existing price lists
 * from the main web service, fills the source combo with PriceList items, and wires the button and
 * field-validation handlers. Each validator records its message on the form's ErrorProvider, and
 * an empty message clears that control's error. OK consults the provider only when a source list
 * is selected, then closes with DialogResult.OK. Cancel clears every error before closing with
 * DialogResult.Cancel. PriceList pairs a GUID with a name, so the combo shows the name while the
 * selected item still carries its GUID.
 */
using System.Data;
using OPUS.Global;
using OPUS.UI.General;
using System.ComponentModel;
using System;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    public class NewPriceListUI : BaseUI
    {
        // Tables
        private DataTable _priceLists;

        public NewPriceListUI()
        {
            // Create new pricelist form
            NewPriceListForm = new frmNewPricelist();

 

            // Create pricelist table and
            // fill selected pricelist combobox
            DataSet ds = OpusGlobal.Instance().MainWebService.GetPriceListTables();
            // The DataSet must contain a table named "PriceList"; otherwise the indexer returns
            // null and filling the combo fails.
            _priceLists = ds.Tables["PriceList"];
            // This must run after _priceLists is assigned, because FillPriceListCombo reads that
            // field.
            FillPriceListCombo();

            // Create eventhandlers
            NewPriceListForm.OkButton.Click += new EventHandler(OkButton_Click);
            NewPriceListForm.CancelButtonEx.Click += new EventHandler(CancelButton_Click);
            NewPriceListForm.TxtPercentIncrease.Validating += new CancelEventHandler(TxtPercentIncrease_Validating);
            NewPriceListForm.TxtName.Validating += new CancelEventHandler(TxtName_Validating);
            NewPriceListForm.TxtRounding.Validating += new CancelEventHandler(TxtRounding_Validating);
            NewPriceListForm.PriceListCombo.Validating += new CancelEventHandler(PriceListCombo_Validating);
        }

        private void FillPriceListCombo()
        {
            OpusComboBox cmb = NewPriceListForm.PriceListCombo;
            foreach(DataRow row in _priceLists.Rows)
            {
                // The direct casts expect non-null Guid and string values; a DBNull in either
                // column throws InvalidCastException.
                Guid plG = (Guid) row["PriceListGUID"];
                string name = (string)row["Name"];
                PriceList pl = new PriceList(plG, name);
                cmb.Items.Add(pl);
            }
        }

        // Properties
        public frmNewPricelist NewPriceListForm
        {
            // The form is stored in the base class field frm, so assigning anything other than a
            // frmNewPricelist makes this getter throw.
            get { return (frmNewPricelist) frm; }
            set { frm = value; }
        }

        // Eventhandlers
        // Buttons
        private void OkButton_Click(object sender, EventArgs e)
        {
            bool validated = true;

            // Validate form if a source list is specified
            if(IsSourceListSpecified())
            {
                // ValidateChildren raises the Validating handlers below, which refresh the
                // ErrorProvider before HasErrors is read.
                NewPriceListForm.ValidateChildren();
                validated = !NewPriceListForm.ErrorProvider.HasErrors();
            }

            if(validated)
            {
                NewPriceListForm.DialogResult = DialogResult.OK;
                NewPriceListForm.Close();
            }
        }

        private bool IsSourceListSpecified()
        {
            bool result = false;
            object obj = NewPriceListForm.PriceListCombo.SelectedItem;
            // The exact type comparison means a subclass of PriceList would not count as a
            // selected source.
            if(obj != null && obj.GetType() == typeof(PriceList))
            {
                result = true;
            }
            return result;
        }

        private void CancelButton_Click(object sender, EventArgs e)
        {
            // Both calls clear leftover messages so the next opening of the form does not show
            // stale errors.
            NewPriceListForm.ErrorProvider.Clear();
            NewPriceListForm.ErrorProvider.ClearErrors();
            NewPriceListForm.DialogResult = DialogResult.Cancel;
            NewPriceListForm.Close();
        }

        // Textboxes
        private void TxtPercentIncrease_Validating(object sender, CancelEventArgs e)
        {
            // Is it empty?
            if (NewPriceListForm.TxtPercentIncrease.Text == "")
            {
                // Clearing here is undone at once for empty text, because double.Parse("") then
                // throws FormatException and the must-be-number error is set.
                NewPriceListForm.ErrorProvider.SetError(NewPriceListForm.TxtPercentIncrease, "");
            }
            // Is it number?
            try
            {
                // The parse uses the current culture, so the accepted decimal separator follows
                // the user's settings.
                double.Parse(NewPriceListForm.TxtPercentIncrease.Text);
                NewPriceListForm.ErrorProvider.SetError(NewPriceListForm.TxtPercentIncrease, "");
            }
            catch (OverflowException)
            {
                NewPriceListForm.ErrorProvider.SetError(NewPriceListForm.TxtPercentIncrease, Properties.Resources.frmNewPriceList_PercentOutOfRange);
            }
            catch (FormatException)
            {
                NewPriceListForm.ErrorProvider.SetError(NewPriceListForm.TxtPercentIncrease, Properties.Resources.frmNewPriceList_PercentMustBeNumberError);
            }
            catch (Exception)
            {
                // ignore
            };
        }

        private void TxtName_Validating(object sender, CancelEventArgs e)
        {
            if(NewPriceListForm.TxtName.Text == "")
            {
                NewPriceListForm.ErrorProvider.SetError(NewPriceListForm.TxtName, Properties.Resources.frmNewPriceList_NameError);
            }
            else
            {
                NewPriceListForm.ErrorProvider.SetError(NewPriceListForm.TxtName, "");
            }
        }

        private void TxtRounding_Validating(object sender, CancelEventArgs e)
        {
            double roundVal = 0;
            // Text that fails to parse leaves roundVal at 0, so "abc", "0" and "-1" are all
            // flagged, while "0.05" passes.
            double.TryParse(NewPriceListForm.TxtRounding.Text, out roundVal);
            if (roundVal <= 0)
            {
                NewPriceListForm.ErrorProvider.SetError(NewPriceListForm.TxtRounding, "> 0");
            }
            else
            {
                NewPriceListForm.ErrorProvider.SetError(NewPriceListForm.TxtRounding, "");
            }
        }


        // Comboboxes
        private void PriceListCombo_Validating(object sender, CancelEventArgs e)
        {
            // SelectedIndex is -1 when nothing is chosen, which is the only case flagged here.
            if(NewPriceListForm.PriceListCombo.SelectedIndex < 0)
            {
                NewPriceListForm.ErrorProvider.SetError(NewPriceListForm.PriceListCombo, "> 0");
            }
            else
            {
                NewPriceListForm.ErrorProvider.SetError(NewPriceListForm.PriceListCombo, "");
            }
        }
    }

    class PriceList
    {
        private Guid _guid;

        public Guid Guid
        {
            get { return _guid; }
        }

        private string _name;

        public string Name
        {
            get { return _name; }
        }

        public PriceList(Guid guid, string name)
        {
            _guid = guid;
            _name = name;
        }

        /// <summary>
        /// The combo displays items through ToString, so this returns the list's name.
        /// </summary>
        public override string ToString()
        {
            return _name;
        }
    }
}
