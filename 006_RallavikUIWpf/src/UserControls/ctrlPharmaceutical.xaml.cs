/*
 * A WPF control for viewing and entering the medications of a remittance response. The constructor
 * fills the status and unit pickers and sets all captions. DataBind must run before
 * FillMedicationsFromEPrescription, because DataBind stores the RemittanceResponse whose
 * Pharmaceuticals list is appended to. DataBind also shows either the structured list or the
 * unstructured list, based on the response's flag. The entry grid is bound to a private
 * Medication, and the Add and Remove buttons pass items to subscribers through AddClicked and
 * RemoveClicked instead of changing the list themselves.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic.Entities;
using Rallavik.UI.Wpf.Base;
using Rallavik.UI.Wpf.Properties;
using OPUS.BusinessLogic.Entities.Eprescription;

namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// A Code/Text pair that backs the status combo box. Declared in this namespace, it takes
    /// precedence over System.Windows.Controls.ComboBoxItem for unqualified uses here.
    /// </summary>
    public class ComboBoxItem
    {
        public string Code { get; set; }
        public string Text { get; set; }
    }

    /// <summary>
    /// Interaction logic for ctrlPharmaceutical.xaml
    /// </summary>
    public partial class ctrlPharmaceutical : ctrlBase
    {
        public ctrlPharmaceutical()
        {
            InitializeComponent();
            // InitializeComponent must run first, since it creates the named controls that these
            // two calls fill.
            FillCboPharmaceuticals();
            Translate();
        }

        public Medication Medication { get; set; }

        /// <summary>
        /// The entry currently being edited and the DataContext of gridMedication. It is replaced
        /// by a new instance after each Add.
        /// </summary>
        private Medication medication;
        /// <summary>
        /// Set by DataBind and later appended to by FillMedicationsFromEPrescription, so it is null
        /// until DataBind runs.
        /// </summary>
        private RemittanceResponse RemittanceResponse;

        public event RoutedEventHandler AddClicked;
        public event RoutedEventHandler RemoveClicked;

        public void DataBind(RemittanceResponse remResp)
        {
            // Each call starts a fresh, empty entry form and rebinds one of the two lists to the
            // same Pharmaceuticals collection.
            RemittanceResponse = remResp;
            medication = new Medication();
            gridMedication.DataContext = medication;

            if (RemittanceResponse.IsPharmaceuticalsUnstructured)
            {
                lstUnstructuredViewDrugs.ItemsSource = RemittanceResponse.Pharmaceuticals;
                lstUnstructuredViewDrugs.Visibility = Visibility.Visible;
                lstViewDrugs.Visibility = Visibility.Hidden;
            }
            else
            {
                lstViewDrugs.ItemsSource = RemittanceResponse.Pharmaceuticals;
                lstUnstructuredViewDrugs.Visibility = Visibility.Hidden;
                lstViewDrugs.Visibility = Visibility.Visible;
            }
        }

        private void FillCboPharmaceuticals()
        {
            List<ComboBoxItem> list = new List<ComboBoxItem>();
            // Items appear in the order they are added, so code "10" is shown second, between "1"
            // and "2".
            ComboBoxItem item = new ComboBoxItem { Code = "1", Text = Properties.Resources.ctrlRemittanceCboPharma_Included };
            list.Add(item);
            item = new ComboBoxItem { Code = "10", Text = Properties.Resources.ctrlRemittanceCboPharma_Allergicto };
            list.Add(item);
            item = new ComboBoxItem { Code = "2", Text = Properties.Resources.ctrlRemittanceCboPharma_Prescribed };
            list.Add(item);
            item = new ComboBoxItem { Code = "3", Text = Properties.Resources.ctrlRemittanceCboPharma_Recommendedtotake };
            list.Add(item);
            item = new ComboBoxItem { Code = "4", Text = Properties.Resources.ctrlRemittanceCboPharma_Recommendedtostoptotake };
            list.Add(item);
            item = new ComboBoxItem { Code = "5", Text = Properties.Resources.ctrlRemittanceCboPharma_Usedsporadically };
            list.Add(item);
            item = new ComboBoxItem { Code = "6", Text = Properties.Resources.ctrlRemittanceCboPharma_Usedregularly };
            list.Add(item);

            cboPharmaceuticalsStatus.ItemsSource = list;

            // Units are plain strings, so the selected value is the unit text itself.
            List<string> units = new List<string> { "mg", "g", "ml", "stk", "doser", "dråper", "cm", "cm2", "dose", "dosebeholder", "E", "GBq", "IE", "IU", "kg", "klyster", "kule", "kuler", "L", "m", "MBq", "mikrog", "mikroliter", "mill IE", "mol", "OMEQ", "par", "penn", "S", "spray", "sprøyte", "SQ-E/ml", "SQ-T", "time", "timer" };
            cboPharmaceuticalsUnit.ItemsSource = units;
        }

        public void FillMedicationsFromEPrescription(List<Prescription> list)
        {
            // Each prescription becomes one Medication appended to the shared Pharmaceuticals
            // list. Existing entries are not checked, so calling this twice adds the same
            // prescriptions again.
            foreach (var prescr in list)
            {
                string dosage = "";
                string productName = "";
                string form = "";
                string strenght = "";
                string unit = "";
                prescr.PrescriptionType.ToString();

                #region Strength

                string strength = prescr.Stregth;
                if (strength != null)
                {
                    // The text before the first space becomes the strength and the rest becomes
                    // the unit. For example, "500 mg" gives "500" and "mg", and "500" gives "500"
                    // with an empty unit. With a leading space, as in " 500 mg", the index is 0,
                    // so the whole trimmed text "500 mg" goes into the strength.
                    int spaceIndex = strength.IndexOf(' ');
                    if (spaceIndex > 0)
                    {
                        strenght = strength.Substring(0, spaceIndex).Trim();
                        unit = strength.Substring(spaceIndex + 1).Trim();
                    }
                    else
                    {
                        strenght = strength.Trim();
                    }
                }

                #endregion Strength

                // Check if Structured or Unstructured medication
                if (string.IsNullOrWhiteSpace(prescr.ProductName))
                {
                    // With no product name, the display name comes from Item's text with CRLF
                    // pairs removed. Dosage and form stay empty, and a prescription whose text is
                    // blank is skipped entirely.
                    productName = prescr.Item.ToString().Replace("\r\n", "");
                    if (string.IsNullOrWhiteSpace(productName))
                    {
                        continue;
                    }
                }
                else
                {
                    dosage = prescr.CardDose;
                    productName = prescr.ProductName;
                    form = prescr.PharmaceuticalForm;
                    // Structured medication
                }

                // Null or whitespace usage and usage area are stored as empty strings.
                var status = string.IsNullOrWhiteSpace(prescr.Usage) ? "" : prescr.Usage;
                var usageArea = string.IsNullOrWhiteSpace(prescr.UsageArea) ? "" : prescr.UsageArea;

                var newMedication = new Medication
                {
                    Dosage = dosage,
                    Name = productName,
                    Form = form,
                    Strenght = strenght,
                    Status = status,
                    Unit = unit,
                    PharmaceuticalsUnstructured = "",
                    Requirement = "",
                    UsageArea = usageArea,
                };

                // DateTime.MinValue is treated as having no discontinuation date, so the property
                // is left unset.
                if (prescr.DiscontinuationDate > DateTime.MinValue)
                {
                    newMedication.DiscontinuationDate = prescr.DiscontinuationDate;
                }

                RemittanceResponse.Pharmaceuticals.Add(newMedication);
            }

            // This rebinds the structured list only and does not change which list is visible.
            lstViewDrugs.ItemsSource = RemittanceResponse.Pharmaceuticals;
            // make the grid columns to resize correctly by resetting Width of each column
            grdDrugs_Name.Width = double.NaN;
            grdDrugs_Form.Width = double.NaN;
            grdDrugs_Strenght.Width = double.NaN;
            grdDrugs_Unit.Width = double.NaN;
            grdDrugs_Dosage.Width = double.NaN;
            grdDrugs_Status.Width = double.NaN;
            grdDrugs_UsageArea.Width = double.NaN;
            grdDrugs_DiscontinuationDate.Width = double.NaN;
        }

        /// <summary>
        /// Subscribers receive the bound entry as the sender. A new instance is then bound, so the
        /// form clears and the handler's object is not edited further. Without subscribers, the
        /// entry is still discarded.
        /// </summary>
        private void btnDrugAdd_Click(object sender, RoutedEventArgs e)
        {
            if (AddClicked != null)
            {
                AddClicked(medication, e);
            }
            medication = new Medication();
            gridMedication.DataContext = medication;
        }

        private void btnDrugRemove_Click(object sender, RoutedEventArgs e)
        {
            // The sender is the selection in the structured list, which is null when nothing is
            // selected. Removal from the collection is left to the subscriber.
            if (RemoveClicked != null)
            {
                RemoveClicked(lstViewDrugs.SelectedItem, e);
            }
        }

        /// <summary>
        /// Captions come from resources, except the unstructured list header, which is a fixed
        /// literal.
        /// </summary>
        private void Translate()
        {
            lblPharmaceuticals.Content = Properties.Resources.ctrlRemittance_lblPharmaceuticals;
            lblPharmaceuticalsName.Content = Properties.Resources.ctrlRemittance_lblPharmaceuticalsName;
            lblPharmaceuticalsForm.Content = Properties.Resources.ctrlRemittance_lblPharmaceuticalsForm;
            lblPharmaceuticalsStatus.Content = Properties.Resources.ctrlRemittance_lblPharmaceuticalsStatus;
            lblPharmaceuticalsStrenght.Content = Properties.Resources.ctrlRemittance_lblPharmaceuticalsStrenght;
            lblPharmaceuticalsUnit.Content = Properties.Resources.ctrlRemittance_lblPharmaceuticalsUnit;
            lblPharmaceuticalsDosage.Content = Properties.Resources.ctrlRemittance_lblPharmaceuticalsDosage;

            grdDrugs_Dosage.Header = Properties.Resources.ctrlRemittance_lblPharmaceuticalsDosage;
            grdDrugs_Form.Header = Properties.Resources.ctrlRemittance_lblPharmaceuticalsForm;
            grdDrugs_Name.Header = Properties.Resources.ctrlRemittance_lblPharmaceuticalsName;
            grdDrugs_Status.Header = Properties.Resources.ctrlRemittance_lblPharmaceuticalsStatus;
            grdDrugs_Strenght.Header = Properties.Resources.ctrlRemittance_lblPharmaceuticalsStrenght;
            grdDrugs_Unit.Header = Properties.Resources.ctrlRemittance_lblPharmaceuticalsUnit;
            grdDrugs_UsageArea.Header = Properties.Resources.ctrlRemittance_lblPharmaceuticalsUsageArea;
            grdDrugs_DiscontinuationDate.Header = Properties.Resources.ctrlRemittance_lblPharmaceuticalsDiscontinuationDate;
            grdDrugs__UnstructuredList.Header = "Medisiner - sendt ustrukturerte";

            btnDrugRemove.Content = Properties.Resources.ctrlRemittance_btnDrugRemove;
            btnDrugAdd.Content = Properties.Resources.ctrlRemittance_btnDrugAdd;
        }
    }
}
