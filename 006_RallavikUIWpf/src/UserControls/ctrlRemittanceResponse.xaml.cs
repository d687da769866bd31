/*
 * Edits a RemittanceResponse through a form. The constructor fills the labels and the service-type
 * and status combo boxes from resources, and each combo item pairs a display text (key) with a
 * one-letter code (value). DataBind then sets the response as DataContext and selects the items
 * whose codes match the response. It can also replace the status list with the types the
 * controller allows. The selection, diagnosis and remove handlers write into remResp, which only
 * DataBind sets. The two date pickers keep the start date no later than the end date.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Entities.Eprescription;


using OPUS.Original;

namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// Interaction logic for ctrlRemittanceResponse.xaml
    /// </summary>
    public partial class ctrlRemittanceResponse : Rallavik.UI.Wpf.Base.ctrlBase
    {
        /// <summary>
        /// The response being edited. Set by DataBind and changed in place by the selection,
        /// diagnosis and remove handlers.
        /// </summary>
        private RemittanceResponse remResp;

        public ctrlRemittanceResponse()
        {
            InitializeComponent();

            // Resource and global-setting setup runs only at run time, not in the designer.
            if (!DesignerProperties.GetIsInDesignMode(this))
            {
                Translate();
                FillServTypeComboBox();
                FillStatusComboBox();

                // With the Swedish remittance setting on, some fields are hidden and others are
                // moved into their place.
                if (OPUS.Global.OpusGlobal.Instance().IsSwedishRemittance())
                    SetKISpecificGUI();
            }
        }

        /// <summary>
        /// Clearing DataContext before assigning it makes the bindings re-evaluate even when the
        /// same object is bound again. Items are selected against the full status list first, and
        /// only then is the list replaced. If replacing ItemsSource clears the selection,
        /// cboStatuses_SelectionChanged sees null and reselects the entry whose code equals
        /// ServRprt_Status, if that entry is still offered.
        /// </summary>
        public void DataBind(RemittanceResponse remResp, bool filterAllowedStatuses = true, int record_Id = -1, int patientActorId = 0)
        {  
            this.DataContext = null;
            this.remResp = remResp;
            this.DataContext = remResp;
 
            SelectCboItems(remResp); 

            if (filterAllowedStatuses)
                FilterAllowedStatuses(patientActorId , record_Id);
        }

        /// <summary>
        /// Rebuilds the status list from the response types the controller allows for this patient
        /// and record, in the order final, preliminary, supplement. Example: if only preliminary
        /// and supplement are allowed, the list holds two entries with codes P and A. An empty
        /// allowed list leaves the combo box with no entries. Display texts are dictionary keys, so
        /// two equal texts would make Add throw.
        /// </summary>
        private void FilterAllowedStatuses(int patientId,int record_Id = -1)
        {
            IList<RemittanceResponseType> rems = new RemittanceResponseController(false).AllowedRemittanceResponseTypes(patientId, record_Id);

            Dictionary<string, string> Statuses = new Dictionary<string, string>();

            // Each allowed type adds one entry; its text depends on the Swedish remittance
            // setting, and its code is fixed.
            if (rems.Contains(RemittanceResponseType.complete))
            {
                if (OPUS.Global.OpusGlobal.Instance().IsSwedishRemittance())
                {
                    Statuses.Add(Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Final_KI, "F");
                }
                else
                {
                    string status = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Final;
                    Statuses.Add(status, "F");
                }
                   
            }

            if (rems.Contains(RemittanceResponseType.preliminary))
            {
                if (OPUS.Global.OpusGlobal.Instance().IsSwedishRemittance())
                {
                    Statuses.Add(Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Preliminary_KI, "P");
                }
                else
                {
                    string status = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Preliminary;
                    Statuses.Add(status, "P");
                }  
            }

            if (rems.Contains(RemittanceResponseType.supplement))
            {
                if (OPUS.Global.OpusGlobal.Instance().IsSwedishRemittance())
                {
                    Statuses.Add(Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Supplement_KI , "A");
                }
                else
                {
                    string status = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Supplement;
                    Statuses.Add(status, "A");
                }
            }

            cboStatuses.ItemsSource = Statuses;
        }

        /// <summary>
        /// Selects the first entry in each combo box whose code equals the stored value; with no
        /// match, that box keeps its current selection. Status is matched against ServRprt_Status,
        /// and service type against ServReq_ServType.
        /// </summary>
        private void SelectCboItems(RemittanceResponse remResp)
        {
            foreach (KeyValuePair<string, string> item in cboStatuses.ItemsSource)
            {
                if (item.Value == remResp.RemittanceInfo.ServRprt_Status)
                {
                    cboStatuses.SelectedItem = item;
                    break;
                }
            }

            foreach (KeyValuePair<string, string> item in cboServTypes.ItemsSource)
            {
                if (item.Value == remResp.RemittanceInfo.ServReq_ServType)
                {
                    cboServTypes.SelectedItem = item;
                    break;
                }
            }
        }

        /// <summary>
        /// Writes the selected code into ServRprt_ServType. When the selection becomes null, the
        /// handler reselects the entry matching the stored code so the box does not stay blank;
        /// setting SelectedItem raises this handler again, this time with an item.
        /// </summary>
        private void cboServTypes_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (cboServTypes.SelectedItem != null)
            {
                KeyValuePair<string, string> kp = (KeyValuePair<string, string>)cboServTypes.SelectedItem;
                remResp.RemittanceInfo.ServRprt_ServType = kp.Value;
            }
            else
            {
                foreach (KeyValuePair<string, string> item in cboServTypes.ItemsSource)
                {
                    if (item.Value == remResp.RemittanceInfo.ServRprt_ServType)
                    {
                        cboServTypes.SelectedItem = item;
                    }
                }
            }
        }

        /// <summary>
        /// Same pattern for status: a selected entry's code goes into ServRprt_Status, and a
        /// cleared selection is restored from it. Example: choosing the preliminary entry stores P.
        /// </summary>
        private void cboStatuses_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (cboStatuses.SelectedItem != null)
            {
                KeyValuePair<string, string> kp = (KeyValuePair<string, string>)cboStatuses.SelectedItem;
                remResp.RemittanceInfo.ServRprt_Status = kp.Value;
            }
            else
            {
                foreach (KeyValuePair<string, string> item in cboStatuses.ItemsSource)
                {
                    if (item.Value == remResp.RemittanceInfo.ServRprt_Status)
                    {
                        cboStatuses.SelectedItem = item;
                    }
                }
            }
        }

        /// <summary>
        /// Sets label, grid-header and button texts from the localized resources.
        /// </summary>
        private void Translate()
        {
            lblCAVE.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_CAVE;
            lblDiagnosis.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_Diagnosis;
            lblEarlierDiseases.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_EarlierDiseases;
            lblServType.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_ServType;
            lblStatus.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_Status;
            lblTreatment.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_Treatments;
            lblReasonForRemittance.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_ReasonForRemittance;
            lblJudgment.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_Judgment;
            lblInformationToPatient.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_InformationToPatient;
            lblTreatmentStartDate.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceresponse_TreatmentStartDate;
            lblTreatmentEndDate.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceresponse_TreatmentEndDate;

            lblfindings.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceresponse_lblDiagnosis_Findings;
            grdDiagnosis_Name.Header = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceresponse_grdDiagnosis_Name;
            grdDiagnosis_Code.Header = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceresponse_grdDiagnosis_Code;
            btnDiagnosisRemove.Content = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceresponse_btnDiagnosisRemove;


            // Under the Swedish remittance setting, the patient-information label gets a fixed
            // text that replaces the resource text set above.
            if (OPUS.Global.OpusGlobal.Instance().IsSwedishRemittance())
                lblInformationToPatient.Content = "Övrigt";
        }

        /// <summary>
        /// Service types map display texts to the codes N, M and C; the code is what the selection
        /// handler stores in the response.
        /// </summary>
        private void FillServTypeComboBox()
        {
            Dictionary<string, string> ServiceTypes = new Dictionary<string, string>();

            string value = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_ServTypeItem_New;
            ServiceTypes.Add(value, "N");

            value = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_ServTypeItem_Edit;
            ServiceTypes.Add(value, "M");

            value = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_ServTypeItem_Cancel;
            ServiceTypes.Add(value, "C");

            cboServTypes.ItemsSource = ServiceTypes;
        }

        /// <summary>
        /// Offers all three statuses until DataBind narrows them. The KI texts are used when IsKI
        /// is true, and the codes F, P and A stay the same either way.
        /// </summary>
        private void FillStatusComboBox()
        {
            Dictionary<string, string> Statuses = new Dictionary<string, string>();
   
            if (OPUS.Global.OpusGlobal.Instance().IsKI())
            {
                Statuses.Add(Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Final_KI, "F");
                Statuses.Add(Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Preliminary_KI, "P");
                Statuses.Add(Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Supplement_KI , "A");
            }
            else
            {
                string value = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Final;
                Statuses.Add(value, "F");

                value = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Preliminary;
                Statuses.Add(value, "P");

                value = Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_StatusItem_Supplement;
                Statuses.Add(value, "A");
            }  
          
            cboStatuses.ItemsSource = Statuses;
        }

        /// <summary>
        /// Takes a list of Eprescritions and fills the pharmaceutical datagrid with them
        /// </summary>
        /// <param name="list"></param>
        public void FillMedicationsFromEPrescription(List<Prescription> list)
        {
            ctrlPharmaceutical.FillMedicationsFromEPrescription(list);
        }

        /// <summary>
        /// The dialog returns name and code through ref parameters, which start empty. A diagnosis
        /// is added only if both come back non-empty.
        /// </summary>
        private void btnGetIcd10_Click(object sender, RoutedEventArgs e)
        {
            frm_VelgDiagnose form =  new frm_VelgDiagnose();

            string diagnoseName = "";
            string diagnoseCode = "";

           form.ShowDialogGetIcd10Result(ref diagnoseName , ref diagnoseCode);

           if (!String.IsNullOrEmpty(diagnoseName) && !String.IsNullOrEmpty(diagnoseCode))
           {
               remResp.Diagnosis.Add(new Diagnosis() { Name = diagnoseName, Code = diagnoseCode });
               lstDiagnosis.ItemsSource = remResp.Diagnosis;      
           }
        }

        /// <summary>
        /// Removes the diagnosis at the list box's selected index, which relies on the list box
        /// showing remResp.Diagnosis in the same order. SelectedIndex is -1 when nothing is
        /// selected, hence the check.
        /// </summary>
        private void Button_Click(object sender, RoutedEventArgs e)
        {
            if (lstDiagnosis.HasItems && lstDiagnosis.SelectedIndex >= 0)
                remResp.Diagnosis.RemoveAt(this.lstDiagnosis.SelectedIndex);  
        }

        /// <summary>
        /// If the new end date is before the start date, warns the user and moves the end date back
        /// to the start date. A comparison with a null date is false, so an empty picker never
        /// triggers the reset.
        /// </summary>
        private void dpTreatmentEndDate_SelectedDateChanged(object sender, SelectionChangedEventArgs e)
        {
            if (dpTreatmentStartDate.SelectedDate > dpTreatmentEndDate.SelectedDate)
            {
                System.Windows.MessageBox.Show(Rallavik.UI.Wpf.Properties.Resources.ctrlRemittanceResponse_EndDateMessage);
                dpTreatmentEndDate.SelectedDate = dpTreatmentStartDate.SelectedDate;
            }
        }

        /// <summary>
        /// Moving the start past the end moves the end date along without a message. The end
        /// handler then sees equal dates and shows nothing.
        /// </summary>
        private void dpTreatmentStartDate_SelectedDateChanged(object sender, SelectionChangedEventArgs e)
        {
            if (dpTreatmentStartDate.SelectedDate > dpTreatmentEndDate.SelectedDate)
                dpTreatmentEndDate.SelectedDate = dpTreatmentStartDate.SelectedDate;          
        }

        /// <summary>
        /// Empty or DateTime.MinValue dates default to today. Each assignment raises the matching
        /// SelectedDateChanged handler, so the start-before-end rule still applies.
        /// </summary>
        private void ctrlBase_Loaded(object sender, RoutedEventArgs e)
        {
            if (dpTreatmentEndDate.SelectedDate == null ||
                 dpTreatmentEndDate.SelectedDate == DateTime.MinValue)
                dpTreatmentEndDate.SelectedDate = DateTime.Today;

            if (dpTreatmentStartDate.SelectedDate == null ||
                 dpTreatmentStartDate.SelectedDate == DateTime.MinValue)
                dpTreatmentStartDate.SelectedDate = DateTime.Today;
        }

        /// <summary>
        /// Hides the CAVE, earlier-diseases and judgment fields. The patient-information label,
        /// fdInformationToPatient and its text box take the CAVE controls' margins, so they fill
        /// the freed position.
        /// </summary>
        private void SetKISpecificGUI()
        {
            lblCAVE.Visibility = System.Windows.Visibility.Collapsed;
            txtCAVE.Visibility = System.Windows.Visibility.Collapsed;
            txtEarlierDiseases.Visibility = System.Windows.Visibility.Collapsed;
            lblEarlierDiseases.Visibility = System.Windows.Visibility.Collapsed;
            lblJudgment.Visibility = System.Windows.Visibility.Collapsed;
            txtJudgment.Visibility = System.Windows.Visibility.Collapsed;

            lblInformationToPatient.Margin = lblCAVE.Margin;
            fdInformationToPatient.Margin = fdCAVE.Margin;
            txtInformationToPatient.Margin = txtCAVE.Margin;
        }
    }
}
