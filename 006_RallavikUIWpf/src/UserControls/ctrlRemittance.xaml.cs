/*
 * Provides a WPF form for editing one remittance: patient medications, diagnoses, free-text
 * findings, priority, remittance type and service request type. The constructor fills the pick
 * lists with localized choices and translates the labels. It creates the medication and diagnosis
 * collections, loads any orthodontic clinical record for the active customer, and then removes
 * several priority choices; the designer skips all of this. DataBind then attaches a remittance,
 * sets it as DataContext, copies its medications into the local collection and preselects the
 * combo boxes from the remittance's stored info. After that, event handlers add or remove
 * medications and diagnoses, and copy checked orthodontic findings into the text fields.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using OPUS.BusinessLogic.Entities;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Documents;
using System.Windows.Input;
using System.Windows.Media;
using OPUS.BusinessLogic.Controllers;


namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// Interaction logic for ctrlRemittance.xaml
    /// </summary>
    public partial class ctrlRemittance : Rallavik.UI.Wpf.Base.ctrlBase
    {
        /// <summary>
        /// Backing lists for the drug and diagnosis list views; they are created only outside
        /// design mode, so both are null in the designer.
        /// </summary>
        private ObservableCollection<Medication> _Pharmaceuticals;
        private ObservableCollection<Diagnosis> _Diagnosis;
        /// <summary>
        /// The remittance passed to DataBind, kept for the event handlers; it stays null until
        /// DataBind runs, and the handlers check for that.
        /// </summary>
        private Remittance rem;
        /// <summary>
        /// Set to true once GetOrthoFunn has built the orthodontic finding check boxes.
        /// </summary>
        private bool _orthoLoaded { get; set; }

        /// <summary>
        /// Returns the same collection instance that the drug list edits, so additions and removals
        /// made in the form can be seen through this property.
        /// </summary>
        public ObservableCollection<Medication> Pharmaceuticals { get { return _Pharmaceuticals; } }

        public ObservableCollection<Diagnosis> Diagnosis { get { return _Diagnosis; } }

        public string AdditionalInfo { get; set; }

        /// <summary>
        /// Order matters here: FillCboPrio must run before CboPrio_CreateNew_Setup, because the
        /// latter reads the dictionary from cboPrio.DataContext. The whole block is skipped in the
        /// designer because it reads resources, global settings and the database.
        /// </summary>
        public ctrlRemittance()
        {
            InitializeComponent();
            if (!System.ComponentModel.DesignerProperties.GetIsInDesignMode(this))
            {
                FillCboPrio();
                FillCboPharmaceuticals();
                FillCboRemittanceType();
                FillServReqTypes();
                Translate();
                _Diagnosis = new ObservableCollection<Diagnosis>();
                _Pharmaceuticals = new ObservableCollection<Medication>();
                CheckOrtho();
                CboPrio_CreateNew_Setup();
            }
        }

        /// <summary>
        /// rem must not be null; the method throws a NullReferenceException when it reads
        /// rem.RemittanceInfo. The FastLege bindings are created before DataContext is assigned and
        /// resolve once it is set. Medications are appended to the existing collection without
        /// clearing it, so a second call with the same remittance lists its drugs twice.
        /// </summary>
        public void DataBind(Remittance rem)
        {
            this.rem = rem;
            ManuallySetBindingFastLege();
            this.DataContext = rem;
            if (rem.RemittanceInfo.Pharmaceuticals!=null)
                foreach (Medication med in rem.RemittanceInfo.Pharmaceuticals)
                {
                    _Pharmaceuticals.Add(med);
                }
            setPredefinedGUI(rem);
        }

        /// <summary>
        /// The binding paths are relative to the DataContext, which DataBind sets to the remittance
        /// right after this call. TextBox Text bindings are two-way by default in WPF, so edits
        /// flow back into RemittanceInfo.
        /// </summary>
        private void ManuallySetBindingFastLege()
        {
            txtBoxFastLegeName.SetBinding(System.Windows.Controls.TextBox.TextProperty, new System.Windows.Data.Binding("RemittanceInfo.FastLegeName"));
            txtBoxFastLegeHPR.SetBinding(System.Windows.Controls.TextBox.TextProperty, new System.Windows.Data.Binding("RemittanceInfo.FastLegeHPR"));
        }

        /// <summary>
        /// Sets every visible caption from the localized resources. The family label is the only
        /// one that depends on the country setting. The diagnosis remove button reuses the drug
        /// remove text, and the two reason panel buttons reuse the ortho Done and Close texts.
        /// </summary>
        private void Translate()
        {
            lblDiagnosis.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblDiagnosis;
            lblCurrentProblem.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblCurrentProblem;
            lblPharmaceuticals.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticals;
            lblFindings.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblFindings;
            lblCave.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblCave;
            lblEarlierDiseases.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblEarlierDiseases;
            lblWishedTreatment.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblWishedTreatment;
            if (OPUS.Global.OpusGlobal.Instance().IsSwedishRemittance())
                lblFamily.Content = Rallavik.UI.Wpf.Properties.Resources.frmRemittance_lblFamily_FreeText;
            else
                lblFamily.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblFamily;
            lblSetPriority.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblSetPriority;
            lblPharmaceuticalsName.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsName;
            lblPharmaceuticalsForm.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsForm;
            lblPharmaceuticalsStatus.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsStatus;
            lblPharmaceuticalsStrenght.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsStrenght;
            lblPharmaceuticalsUnit.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsUnit;
            lblPharmaceuticalsDosage.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsDosage;
            btnDrugRemove.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_btnDrugRemove;
            lblResponseDeadline.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblResponseDeadline;
            lblSetFee2.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblSetFee2;
            btnDiagnosisRemove.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_btnDrugRemove;
            btnDrugAdd.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_btnDrugAdd;
            lblFastLege.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblFastLege;
            lblFastLegeName.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblFastLegeName;
            lblFastLegeHPR.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblFastLegeHPR;
            lblSetRemittanceType.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblSetRemittanceType;
            lblRemittanceStatus.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblRemittanceStatus;
            // Wrapping the resource in "" concatenations yields an empty header rather than null
            // if the resource lookup returns null.
            grdDiagnosis_Name.Header = "" + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_grdDiagnosis_Name + "";
            grdDiagnosis_Code.Header = "" + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_grdDiagnosis_Code + "";
            grdDrugs_Dosage.Header = "" + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsDosage + "";
            grdDrugs_Form.Header = "" + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsForm + "";
            grdDrugs_Name.Header = "" + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsName + "";
            grdDrugs_Status.Header = "" + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsStatus + "";
            grdDrugs_Strenght.Header = "" + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsStrenght + "";
            grdDrugs_Unit.Header = "" + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsUnit + "";
            grdDrugs_UsageArea.Header = "" + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsUsageArea + "";
            grdDrugs_DiscontinuationDate.Header = "" + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_lblPharmaceuticalsDiscontinuationDate + "";
            btnGetOrtho.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_btnGetOrtho;
            btnGetOrthoReason.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_btnGetOrthoReason;
            btnOthoDone.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_btnOrthoDone;
            btnOthoDoneReason.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_btnOrthoDone;
            btnOthoClose.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_btnOrthoClose;
            btnOthoCloseReason.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_btnOrthoClose;
            lblReasonForRemittance.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_lblReasonForRemittance;
        }

        private void FillCboPrio()
        {
            // A Dictionary seen as an ICollection of key/value pairs, so a repeated key would
            // throw ArgumentException. The display text comes from Value, and SelectedValue gives
            // the Key code, for example "1H" for the within-one-hour entry. The "None" entry
            // exists only for Swedish remittances.
            ICollection<KeyValuePair<string, string>> CboPrioValues = new Dictionary<string, string>();
            if (OPUS.Global.OpusGlobal.Instance().IsSwedishRemittance()) CboPrioValues.Add(new KeyValuePair<string, string>("None", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_None));
            CboPrioValues.Add(new KeyValuePair<string, string>("0", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_RightAway));
            CboPrioValues.Add(new KeyValuePair<string, string>("1H", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Within1hour));
            CboPrioValues.Add(new KeyValuePair<string, string>("2H", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Within2hours));
            CboPrioValues.Add(new KeyValuePair<string, string>("4H", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Within4hours));
            CboPrioValues.Add(new KeyValuePair<string, string>("8H", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Within8hours));
            CboPrioValues.Add(new KeyValuePair<string, string>("1", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Within24hours));
            CboPrioValues.Add(new KeyValuePair<string, string>("2", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Within2days));
            CboPrioValues.Add(new KeyValuePair<string, string>("7", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Withinaweek));
            CboPrioValues.Add(new KeyValuePair<string, string>("30", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Within1month));
            CboPrioValues.Add(new KeyValuePair<string, string>("90", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Within3months));
            CboPrioValues.Add(new KeyValuePair<string, string>("180", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Within6months));
            CboPrioValues.Add(new KeyValuePair<string, string>("360", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPrio_Within12months));
            // The dictionary is kept on DataContext, and CboPrio_CreateNew_Setup reads it back
            // from there later to remove entries.
            this.cboPrio.DataContext = CboPrioValues;
            this.cboPrio.DisplayMemberPath = "Value";
            this.cboPrio.SelectedValuePath = "Key";
        }

        private void FillCboPharmaceuticals()
        {
            // Items are added directly as key/value pairs, so SelectedItem is a KeyValuePair and
            // btnDrugAdd_Click can cast it. Only the Value text is later stored on the Medication;
            // the key is not used in the shown code.
            cboPharmaceuticalsStatus.Items.Add(new KeyValuePair<string, string>("1", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPharma_Included));
            cboPharmaceuticalsStatus.Items.Add(new KeyValuePair<string, string>("10", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPharma_Allergicto));
            cboPharmaceuticalsStatus.Items.Add(new KeyValuePair<string, string>("2", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPharma_Prescribed));
            cboPharmaceuticalsStatus.Items.Add(new KeyValuePair<string, string>("3", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPharma_Recommendedtotake));
            cboPharmaceuticalsStatus.Items.Add(new KeyValuePair<string, string>("4", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPharma_Recommendedtostoptotake));
            cboPharmaceuticalsStatus.Items.Add(new KeyValuePair<string, string>("5", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPharma_Usedsporadically));
            cboPharmaceuticalsStatus.Items.Add(new KeyValuePair<string, string>("6", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceCboPharma_Usedregularly));
            // A plain string list, so the selected item's ToString gives the unit text as shown.
            List<string> MedicationUnitValues = new List<string> { "mg", "g", "ml", "stk", "doser", "dråper", "cm", "cm2", "dose", "dosebeholder", "E", "GBq", "IE", "IU", "kg", "klyster", "kule", "kuler", "L", "m", "MBq", "mikrog", "mikroliter", "mill IE", "mol", "OMEQ", "par", "penn", "S", "spray", "sprøyte", "SQ-E/ml", "SQ-T", "time", "timer" };
            this.cboPharmaceuticalsUnit.ItemsSource = MedicationUnitValues;
        }

        private void FillCboRemittanceType()
        {
            // Types "5" and "6" are offered only when the remittance is not Swedish.
            // setPredefinedGUI selects by Key, so a stored type of "5" on a Swedish setup matches
            // no item and leaves the combo box without a selection.
            ICollection<KeyValuePair<string, string>> RemittanceTypes = new Dictionary<string, string>();
            RemittanceTypes.Add(new KeyValuePair<string, string>("1", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_cboRemittanceType_Report));
            RemittanceTypes.Add(new KeyValuePair<string, string>("2", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_cboRemittanceType_Treatment));
            RemittanceTypes.Add(new KeyValuePair<string, string>("3", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_cboRemittanceType_Checkup));
            RemittanceTypes.Add(new KeyValuePair<string, string>("4", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_cboRemittanceType_GeneratedForPatient));
            if (!OPUS.Global.OpusGlobal.Instance().IsSwedishRemittance()) RemittanceTypes.Add(new KeyValuePair<string, string>("5", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_cboRemittanceType_HealthyNewborn));
            if (!OPUS.Global.OpusGlobal.Instance().IsSwedishRemittance()) RemittanceTypes.Add(new KeyValuePair<string, string>("6", Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_cboRemittanceType_BUPReferral));
            this.cboRemittanceType.DataContext = RemittanceTypes;
            this.cboRemittanceType.DisplayMemberPath = "Value";
            this.cboRemittanceType.SelectedValuePath = "Key";
        }

        private void FillServReqTypes()
        {
            // Each entry pairs a localized label in Text with a one-letter code in Value.
            // setPredefinedGUI and cboServReqType_SelectionChanged move the stored
            // ServReq_ServType in and out of this combo box.
            List<ServReqType> servReqTypes = new List<ServReqType>();
            ServReqType servReqType = new ServReqType();
            servReqType.Text = Rallavik.UI.Wpf.Properties.Resources.RemittanceServiceType_NEW;
            servReqType.Value = "N";
            servReqTypes.Add(servReqType);

            servReqType = new ServReqType();
            servReqType.Text = Rallavik.UI.Wpf.Properties.Resources.RemittanceServiceType_CANCELLATION;
            servReqType.Value = "C";
            servReqTypes.Add(servReqType);

            servReqType = new ServReqType();
            servReqType.Text = Rallavik.UI.Wpf.Properties.Resources.RemittanceServiceType_MODIFICATION;
            servReqType.Value = "M";
            servReqTypes.Add(servReqType);

            servReqType = new ServReqType();
            servReqType.Text = Rallavik.UI.Wpf.Properties.Resources.RemittanceServiceType_ADDITIONAL;
            servReqType.Value = "A";
            servReqTypes.Add(servReqType);

            cboServReqType.ItemsSource = servReqTypes;
        }

        /// <summary>
        /// Replaces the cave text instead of appending to it. The library text comes first and the
        /// cave text follows on the next line. Trim drops the line break when either part is empty:
        /// with sfmLibText "" and caveText "X" the result is "X". A null argument concatenates as
        /// an empty string.
        /// </summary>
        public void FillFmCave(string caveText, string sfmLibText)
        {
            txtCave.Text = (sfmLibText + Environment.NewLine + caveText).Trim();
        }

        /// <summary>
        /// Appends one Medication per usable prescription and keeps the entries already in the
        /// list. A null list throws when the loop starts.
        /// </summary>
        public void FillMedicationsFromEPrescription(List<OPUS.BusinessLogic.Entities.Eprescription.Prescription> list)
        {
            foreach (OPUS.BusinessLogic.Entities.Eprescription.Prescription prescription in list)
            {
                string dosage = "";
                string name = "";
                string form = "";
                string strenght = "";
                string unit = "";
                string itemText = prescription.PrescriptionType.ToString();

                // Strength is split at the first space: "500 mg" gives strenght "500" and unit
                // "mg". With no space, or with a space at index 0 as in " 5 mg", the whole trimmed
                // text goes into strenght and unit stays empty.
                string stregth = prescription.Stregth;
                if (stregth != null)
                {
                    int stregthvalueindex = stregth.IndexOf(' ');
                    if (stregthvalueindex > 0)
                    {
                        strenght = stregth.Substring(0, stregthvalueindex).Trim();
                        unit = stregth.Substring(stregthvalueindex + 1).Trim();
                    }
                    else
                    {
                        strenght = stregth.Trim();
                    }
                }

                // Without a product name, the name comes from Item with CRLF pairs removed, and
                // dosage and form stay empty. If that name is also blank, the prescription is
                // skipped entirely.
                if (string.IsNullOrWhiteSpace(prescription.ProductName))
                {
                    name = prescription.Item.ToString().Replace("\r\n", "");
                    if (string.IsNullOrWhiteSpace(name)) continue;
                }
                else
                {
                    dosage = prescription.CardDose;
                    name = prescription.ProductName;
                    form = prescription.PharmaceuticalForm;
                }

                string status = string.IsNullOrWhiteSpace(prescription.Usage) ? "" : prescription.Usage;
                string usageArea = string.IsNullOrWhiteSpace(prescription.UsageArea) ? "" : prescription.UsageArea;
                Medication Medication = new Medication { Dosage = dosage, Name = name, Form = form, Strenght = strenght, Status = status, Unit = unit, PharmaceuticalsUnstructured = "", Requirement = "", UsageArea = usageArea };
                // DiscontinuationDate is copied only when it is later than DateTime.MinValue, so
                // an unset date in the prescription leaves the Medication's date at its own
                // default.
                if (prescription.DiscontinuationDate > DateTime.MinValue)
                {
                    Medication.DiscontinuationDate = prescription.DiscontinuationDate;
                }
                _Pharmaceuticals.Add(Medication);
            }
            this.lstViewDrugs.ItemsSource = _Pharmaceuticals;

            // set drug columns, autosize any empty space to visible columns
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
        /// A deadline equal to DateTime.MinValue counts as no deadline, so the picker is cleared
        /// instead of showing that date. Before DataBind, rem is null and the picker is left alone.
        /// </summary>
        private void dtpRemittanceDeadline_SelectedDateChanged(object sender, SelectionChangedEventArgs e)
        {
            if (this.rem != null && this.rem.RemittanceDeadline == DateTime.MinValue)
            {
                this.dtpRemittanceDeadline.SelectedDate = null;
            }
        }

        /// <summary>
        /// An empty picker is given today's date when its calendar opens, so the calendar starts at
        /// the current month. This also sets the value even if the user then picks nothing.
        /// </summary>
        private void dtpRemittanceDeadline_CalendarOpened(object sender, RoutedEventArgs e)
        {
            if (this.dtpRemittanceDeadline.SelectedDate == null)
            {
                this.dtpRemittanceDeadline.SelectedDate = DateTime.Today;
            }
        }

        /// <summary>
        /// Nothing is added unless ValidatePharmaceuticals passes, which guarantees a selected
        /// status, so the cast of SelectedItem below cannot fail on null. Unit is optional and
        /// becomes "" when none is chosen. The input fields are cleared only after a successful
        /// add.
        /// </summary>
        private void btnDrugAdd_Click(object sender, RoutedEventArgs e)
        {
            if (ValidatePharmaceuticals())
            {
                string medUnit = "";
                if (cboPharmaceuticalsUnit.SelectedIndex != -1)
                {
                    medUnit = this.cboPharmaceuticalsUnit.SelectedItem.ToString();
                }
                KeyValuePair<string, string> selectedPharmaceuticalsStatus = (KeyValuePair<string, string>)this.cboPharmaceuticalsStatus.SelectedItem;

                _Pharmaceuticals.Add(new Medication
                {
                    Name = this.txtPharmaceuticalsName.Text,
                    Status = selectedPharmaceuticalsStatus.Value,
                    Form = this.txtPharmaceuticalsForm.Text,
                    Strenght = this.txtPharmaceuticalsStrenght.Text,
                    Unit = medUnit,
                    Dosage = this.txtPharmaceuticalsDosage.Text,
                    Requirement = ""
                });
                this.lstViewDrugs.ItemsSource = _Pharmaceuticals;
                resetPharmaInput();
            }
        }

        /// <summary>
        /// The list view's SelectedIndex is used directly as an index into _Pharmaceuticals, which
        /// relies on the view showing that collection in its own order. Clicking with nothing
        /// selected does nothing.
        /// </summary>
        private void btnDrugRemove_Click(object sender, RoutedEventArgs e)
        {
            if (lstViewDrugs.SelectedIndex == -1)
            {
                return;
            }
            if (lstViewDrugs.HasItems)
            {
                _Pharmaceuticals.RemoveAt(lstViewDrugs.SelectedIndex);
            }
        }

        private void resetPharmaInput()
        {
            this.txtPharmaceuticalsName.Clear();
            this.cboPharmaceuticalsStatus.SelectedIndex = -1;
            this.txtPharmaceuticalsForm.Clear();
            this.txtPharmaceuticalsStrenght.Clear();
            this.cboPharmaceuticalsUnit.SelectedIndex = -1;
            this.txtPharmaceuticalsDosage.Clear();
        }

        /// <summary>
        /// Returns true only when a status is selected and the name is non-empty. Otherwise exactly
        /// one message is shown, naming both fields, only the status or only the name. A name of
        /// only spaces passes, because the check is IsNullOrEmpty.
        /// </summary>
        private bool ValidatePharmaceuticals()
        {
            bool allValid = false;

            string statusAndNameMessage = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_PharmastatusAndName;
            string statusMessage = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_Pharma_Status;
            string nameMessage = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_Pharma_Name;

            if (this.cboPharmaceuticalsStatus.SelectedIndex != -1 && !string.IsNullOrEmpty(this.txtPharmaceuticalsName.Text))
            {
                allValid = true;
            }
            else if (this.cboPharmaceuticalsStatus.SelectedIndex == -1 && string.IsNullOrEmpty(this.txtPharmaceuticalsName.Text))
            {
                MessageBox.Show(statusAndNameMessage);
            }
            else if (this.cboPharmaceuticalsStatus.SelectedIndex == -1)
            {
                MessageBox.Show(statusMessage);
            }
            else if (string.IsNullOrEmpty(this.txtPharmaceuticalsName.Text))
            {
                MessageBox.Show(nameMessage);
            }

            return allValid;
        }

        /// <summary>
        /// Each typed character is checked as it is entered. Rejected input is marked handled, so
        /// it never reaches the box, and a message explains the allowed format.
        /// </summary>
        private void txtPharmaceuticalsStrenght_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            e.Handled = !IsTextAllowed(e.Text);
            if (e.Handled)
                MessageBox.Show(Rallavik.UI.Wpf.Properties.Resources.ctrlRemittance_MessageStrenght);
        }

        /// <summary>
        /// The pattern matches any run of characters other than digits and '.'. Text passes when
        /// there is no match, so "12.5" is allowed, "5,5" is not, an empty string passes, and any
        /// number of dots is accepted.
        /// </summary>
        private static bool IsTextAllowed(string text)
        {
            var regex = new System.Text.RegularExpressions.Regex("[^0-9.]+"); //regex that matches disallowed text
            return !regex.IsMatch(text);
        }

        /// <summary>
        /// The dialog fills the two ref strings. A diagnosis is added only when both name and code
        /// come back non-empty, so if the dialog leaves either one empty, nothing is added. The
        /// same code can be added more than once.
        /// </summary>
        private void btnGetIcd10_Click(object sender, RoutedEventArgs e)
        {
            OPUS.Original.frm_VelgDiagnose ipopup = new OPUS.Original.frm_VelgDiagnose();

            string ResultText = "";
            string ResultCode = "";

            ipopup.ShowDialogGetIcd10Result(ref ResultText, ref ResultCode);

            if (!string.IsNullOrEmpty(ResultText) && !string.IsNullOrEmpty(ResultCode))
            {
                _Diagnosis.Add(new Diagnosis { Name = ResultText, Code = ResultCode });
                this.lstDiagnosis.ItemsSource = _Diagnosis;
            }
        }

        /// <summary>
        /// Uses the same index mapping as btnDrugRemove_Click: the list view's SelectedIndex must
        /// match the position in _Diagnosis.
        /// </summary>
        private void btnDiagnosisRemove_Click(object sender, RoutedEventArgs e)
        {
            if (lstDiagnosis.SelectedIndex == -1)
            {
                return;
            }
            if (lstDiagnosis.HasItems)
            {
                _Diagnosis.RemoveAt(lstDiagnosis.SelectedIndex);
            }
        }

        /// <summary>
        /// Remittance type and priority come from the info parsed by GetRemittanceInfoFromXml,
        /// while the service request type comes from rem.RemittanceInfo directly. A stored value
        /// with no matching key selects nothing. For example, a priority of "1H" finds no entry,
        /// because CboPrio_CreateNew_Setup has already removed that key. A null Priority leaves the
        /// current selection unchanged.
        /// </summary>
        private void setPredefinedGUI(Remittance rem)
        {
            RemittanceInfo ri = new RemittanceInfo();
            ri = rem.GetRemittanceInfoFromXml();

            cboRemittanceType.SelectedValue = ri.ServReq_MsgDescr;

            if (ri.Priority != null) cboPrio.SelectedValue = ri.Priority;
            
            // Setting this raises cboServReqType_SelectionChanged, which writes the same value
            // back to rem.RemittanceInfo.
            cboServReqType.SelectedValue = rem.RemittanceInfo.ServReq_ServType;

            // show pharma ASMedb txt field only if pharma is set
            if(rem.PharmaceuticalsASMedb!=null) txtPharmaceuticalsUnstructered.Visibility = Visibility.Visible;
        }

        /// <summary>
        /// Writes the chosen service request code back to the bound remittance. Changes made before
        /// DataBind, or that clear the selection, are ignored.
        /// </summary>
        private void cboServReqType_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (this.cboServReqType.SelectedValue != null && this.rem!=null)
            {
                this.rem.RemittanceInfo.ServReq_ServType = (this.cboServReqType.SelectedValue).ToString();
            }
        }

        /// <summary>
        /// Looks up an orthodontic clinical record for the active customer's ActorID. If there is
        /// one, the finding check boxes and reason texts are filled and both ortho buttons are
        /// shown; otherwise both buttons are collapsed. Exceptions from GetOrthoFunn propagate out
        /// through the constructor.
        /// </summary>
        private void CheckOrtho()
        {
            if (!DesignerProperties.GetIsInDesignMode(this))
            {
                OPUS.BusinessLogic.Controllers.PatientController pc = new PatientController();
                DataRow dr = pc.GetOrthoClinical(OPUS.Global.OpusGlobal.Instance().ActiveCustomer.ActorID);
                if (dr != null)
                {
                    GetOrthoFunn(dr);
                    GetOrthoReason();
                    btnGetOrtho.Visibility = Visibility.Visible;
                    btnGetOrthoReason.Visibility = Visibility.Visible;
                }
                else
                {
                    btnGetOrtho.Visibility = Visibility.Collapsed;
                    btnGetOrthoReason.Visibility = Visibility.Collapsed;
                }
            }

        }

        /// <summary>
        /// Only sets the captions of the nine reason check boxes; btnOthoDoneReason_Click later
        /// copies the checked ones into the current problem text.
        /// </summary>
        private void GetOrthoReason()
        {
            chkOrthoReason1.Content= Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Overbite;
            chkOrthoReason2.Content =Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Underbite;
            chkOrthoReason3.Content =Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Deep_bite;
            chkOrthoReason4.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Open_bite;
            chkOrthoReason5.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Crowding;
            chkOrthoReason6.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Unerupted_teeth;
            chkOrthoReason7.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Misaligned;
            chkOrthoReason8.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Missing_teeth;
            chkOrthoReason9.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Cosmetic_reason;
        }

        /// <summary>
        /// Turns one record row into check boxes in StackPanelOrtho, one for each recorded finding.
        /// Integer columns are unboxed as Int16, so a DBNull or a column of another numeric type
        /// throws InvalidCastException. Text columns go through ToString, where DBNull yields ""
        /// and therefore counts as nothing recorded. Each call appends to the panel without
        /// clearing it.
        /// </summary>
        private void GetOrthoFunn(DataRow dr)
        {
            CheckBox cbo = new CheckBox();
            try
            {
                // The record date is shown next to the findings label in the current culture's
                // short date format.
                DateTime d = (DateTime)dr["Dato"];
                lblRegisteredFunn.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_lblRegistredFunn + " " + d.ToShortDateString();
                if ((Int16)dr["Hoverbitt1"] != 10)
                {
                    cbo = new CheckBox();
                    int op_do;
                    // The shown number is raw - 10, with a plus when it is above zero. Raw 13
                    // shows "+3", raw 11 shows "+1", and raw 8 shows "-2", where the minus comes
                    // from the number itself.
                    op_do = (Int16)dr["Hoverbitt1"] - 10;
                    var lk = op_do > 0 ? "+" : "";
                    op_do = (Int16)dr["Hoverbitt1"] - 10;


                    cbo.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Horizontal_Overbite + ": " + lk + op_do.ToString();
                    StackPanelOrtho.Children.Add(cbo);
                }

                // Free-text column: any non-empty value becomes its own check box, unchanged.
                if (dr["Hoverbitt2"].ToString() != "")
                {
                    cbo = new CheckBox();
                    cbo.Content = (dr["Hoverbitt2"].ToString());
                    StackPanelOrtho.Children.Add(cbo);
                }

                // Same encoding as Hoverbitt1: 10 means nothing is recorded, and the shown value
                // is raw - 10, with a plus for raw 11 and above.
                if ((Int16)dr["Voverbitt1"] != 10)
                {
                    cbo = new CheckBox();
                    int op_do;
                    op_do = (Int16)dr["Voverbitt1"] - 10;
                    var lk = op_do > 0 ? "+" : "";
                    op_do = (Int16)dr["Voverbitt1"] - 10;


                    cbo.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Vertical_overbite + ": " + lk + op_do.ToString();
                    StackPanelOrtho.Children.Add(cbo);
                }

                // Only 1 and 2 produce a gingival finding. Any other value adds nothing, and the
                // check box created here is simply discarded.
                Int16 voverbitt3 = (Int16)dr["Voverbitt3"];
                cbo = new CheckBox();
                switch (voverbitt3)
                {
                    case 1:
                        cbo.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Gingival;
                        StackPanelOrtho.Children.Add(cbo);
                        break;
                    case 2:
                        cbo.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Gingival2;
                        StackPanelOrtho.Children.Add(cbo);
                        break;
                    default:
                        break;
                }

                if (dr["Voverbitt2"].ToString() != "")
                {
                    cbo = new CheckBox();
                    cbo.Content = dr["Voverbitt2"].ToString();
                    StackPanelOrtho.Children.Add(cbo);
                }

                // Values 1 to 9 map to inversion, cross bite or scissor bite, combined with a side
                // text. For example, 6 gives the scissor bite text, a space, and the left side
                // text. Any other value leaves cbotext empty, so no check box is added.
                string cbotext = "";
                Int16 kryssSaks = (Int16)dr["KryssSaks"];
                cbo = new CheckBox();
                switch (kryssSaks)
                {
                    case 1:
                        cbotext =Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Inversion;
                        break;
                    case 2:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_CrossBite + " " + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_RightSide;
                        break;
                    case 3:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_CrossBite + " " + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_LeftSide;
                        break;
                    case 4:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_CrossBite + " " + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_BothSide;
                        break;
                    case 5:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_ScissorBite + " " + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_RightSide;
                        break;
                    case 6:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_ScissorBite + " " + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_LeftSide;
                        break;
                    case 7:
                        cbotext =Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_ScissorBite + " " + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_BothSide;
                        break;
                    case 8:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_CrossBite + " " + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_single;
                        break;
                    case 9:
                        cbotext =Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_ScissorBite + " " + Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_single;
                        break;
                    default:
                        cbotext = "";
                        break;
                }

                if (cbotext != "")
                {
                    cbo.Content = cbotext;
                    StackPanelOrtho.Children.Add(cbo);
                }

                // Each of the four midline columns adds a box only when nonzero. The raw value is
                // shown without the minus-ten offset used for the overbite columns, and the
                // resource text is joined directly to the numeral: a value of 2 in midtlinje3
                // shows as the midline text followed by "III :2".
                if ((Int16)dr["midtlinje1"] != 0)
                {
                    cbo = new CheckBox();
                    cbo.Content = (Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Midline_translation+"I :"+ dr["midtlinje1"].ToString());
                    StackPanelOrtho.Children.Add(cbo);
                }
                if ((Int16)dr["midtlinje2"] != 0)
                {
                    cbo = new CheckBox();
                    cbo.Content = (Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Midline_translation+"II :"+ dr["midtlinje2"].ToString());
                    StackPanelOrtho.Children.Add(cbo);
                }
                if ((Int16)dr["midtlinje3"] != 0)
                {
                    cbo = new CheckBox();
                    cbo.Content = (Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Midline_translation+"III :"+ dr["midtlinje3"].ToString());
                    StackPanelOrtho.Children.Add(cbo);
                }
                if ((Int16)dr["midtlinje4"] != 0)
                {
                    cbo = new CheckBox();
                    cbo.Content = (Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Midline_translation+"IV :"+ dr["midtlinje4"].ToString());
                    StackPanelOrtho.Children.Add(cbo);
                }

                // Values 1 to 4 append one letter after the forced occlusion text; any other value
                // adds nothing. cbotext is reset first, so a result from the previous switch
                // cannot carry over.
                cbotext = "";
                Int16 tvang2 = (Int16)dr["Tvang2"];
                cbo = new CheckBox();
                switch (tvang2)
                {
                    case 1:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Forced_occlusion+": h";
                        break;
                    case 2:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Forced_occlusion+": v";
                        break;
                    case 3:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Forced_occlusion+": p";
                        break;
                    case 4:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Forced_occlusion+": a";
                        break;
                    default:
                        cbotext = "";
                        break;
                }
                if (cbotext != "")
                {
                    cbo.Content = cbotext;
                    StackPanelOrtho.Children.Add(cbo);
                }
                if (dr["Tvang3"].ToString() != "")
                {
                    cbo = new CheckBox();
                    cbo.Content = (dr["Tvang3"].ToString());
                    StackPanelOrtho.Children.Add(cbo);
                }
                cbotext = "";
                // 1 selects the mouth breather text and 2 the nose breather text; other values add
                // nothing.
                Int16 pusteVane = (Int16)dr["PusteVane"];
                cbo = new CheckBox();
                switch (pusteVane)
                {
                    case 1:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Mouth_breather;
                        break;
                    case 2:
                        cbotext = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceOrthoReason_Nose_breather;
                        break;
                    default:
                        cbotext = "";
                        break;
                }
                if (cbotext != "")
                {
                    cbo.Content = cbotext;
                    StackPanelOrtho.Children.Add(cbo);
                }

                _orthoLoaded = true;
                // Every finding box is styled the same way and starts checked, so clicking Done
                // without changes copies all findings. The cast requires the panel to contain only
                // CheckBox children.
                foreach (var child in StackPanelOrtho.Children)
                {
                    CheckBox c = (CheckBox)child;
                    c.Margin = new Thickness(2, 2, 2, 2);
                    c.FontFamily = new System.Windows.Media.FontFamily("Microsoft Sans Serif");
                    c.FontSize = 11;
                    c.IsChecked = true;
                }
            }
            catch (Exception)
            {
                // The exception is rethrown unchanged with its original stack, so any missing
                // column or failed cast here escapes to CheckOrtho and the constructor.
                throw ;
            }
        }

        /// <summary>
        /// Toggles the findings panel; hiding it this way keeps the check box states for the next
        /// time it is opened.
        /// </summary>
        private void btnGetOrtho_Click(object sender, RoutedEventArgs e)
        {
            if (this.GridOrthoReg.Visibility==Visibility.Visible)
                this.GridOrthoReg.Visibility = Visibility.Collapsed;
            else this.GridOrthoReg.Visibility = Visibility.Visible;
        }

        /// <summary>
        /// Each checked finding is appended to txtFindings on a new line, with a line break even
        /// when the field was empty. Clicking Done again appends the same findings a second time.
        /// </summary>
        private void btnOthoDone_Click(object sender, RoutedEventArgs e)
        {
            foreach (var child in StackPanelOrtho.Children)
            {
                CheckBox c = (CheckBox)child;
                if (c.IsChecked == true) txtFindings.Text += Environment.NewLine + c.Content?.ToString();
            }
            this.GridOrthoReg.Visibility = Visibility.Collapsed;
        }

        /// <summary>
        /// Hides the panel without copying anything; the check box states are kept.
        /// </summary>
        private void btnOthoClose_Click(object sender, RoutedEventArgs e)
        {
            this.GridOrthoReg.Visibility = Visibility.Collapsed;
        }

        private void btnGetOrthoReason_Click(object sender, RoutedEventArgs e)
        {
            if (this.GridOrthoRegReason.Visibility == Visibility.Visible)
                this.GridOrthoRegReason.Visibility = Visibility.Collapsed;
            else this.GridOrthoRegReason.Visibility = Visibility.Visible;
        }

        /// <summary>
        /// Same pattern as btnOthoDone_Click, but copies the checked reasons into
        /// txtCurrentProblem. Every child of StackPanelOrthoReason must be a CheckBox for the cast
        /// to succeed.
        /// </summary>
        private void btnOthoDoneReason_Click(object sender, RoutedEventArgs e)
        {
            foreach (var child in StackPanelOrthoReason.Children)
            {
                CheckBox c = (CheckBox)child;
                if (c.IsChecked == true) txtCurrentProblem.Text += Environment.NewLine + c.Content?.ToString();
            }
            this.GridOrthoRegReason.Visibility = Visibility.Collapsed;
        }
        private void btnOthoCloseReason_Click(object sender, RoutedEventArgs e)
        {
            this.GridOrthoRegReason.Visibility = Visibility.Collapsed;
        }

        /// <summary>
        /// Removes keys "0", "1H", "2H", "4H", "8H", "180" and "360" from the priority dictionary.
        /// That leaves "1", "2", "7", "30" and "90", plus "None" on Swedish setups. Matches are
        /// collected into a separate collection first, because removing from a dictionary while
        /// enumerating it throws InvalidOperationException. Each removal matches the key and value
        /// together, which always holds because the pairs come from the same dictionary. If
        /// DataContext is null, nothing happens.
        /// </summary>
        internal void CboPrio_CreateNew_Setup()
        {
            if (cboPrio.DataContext != null)
            {
                var originalDictionary = (ICollection<KeyValuePair<string, string>>)cboPrio.DataContext;
                ICollection<KeyValuePair<string, string>> delKeysDic = new Dictionary<string, string>();
                foreach (var kvp in originalDictionary)
                {
                    switch (kvp.Key)
                    {
                        case "0":
                        case "1H":
                        case "2H":
                        case "4H":
                        case "8H":
                        case "180":
                        case "360":
                            delKeysDic.Add(kvp);
                            break;
                        default:
                            break;
                    }
                }

                foreach (var k in delKeysDic)
                {
                    originalDictionary.Remove(k);
                }
            }
        }
    }
}
