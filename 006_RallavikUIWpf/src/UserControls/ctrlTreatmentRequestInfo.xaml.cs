/*
 * Displays the patient, sender and receiver details of a treatment request in labels. The
 * constructor sets the caption labels from localized resources. DataBind makes the request the
 * DataContext and binds the content of each "Bound" label to a property path on it. Each caption
 * label has a matching bound label beside it that holds the value.
 */
using System.Windows.Controls;
using Rallavik.UI.Wpf.Base;

namespace Rallavik.UI.Wpf.UserControls
{
    public partial class ctrlTreatmentRequestInfo : ctrlBase
    {
        public ctrlTreatmentRequestInfo()
        {
            InitializeComponent();
            Translate();
        }

        /// <summary>
        /// Binds everything up
        /// </summary>
        /// <param name="treatmentRequest"></param>
        internal void DataBind(OPUS.BusinessLogic.Entities.TreatmentRequest treatmentRequest)
        {
            // Each binding below is resolved at runtime against this DataContext, so a path that
            // cannot be resolved leaves its label blank and throws no exception.
            DataContext = treatmentRequest;
            lblPatientNameBound.SetBinding(ContentProperty, "PatientName");
            lblPatientBirthNumberBound.SetBinding(ContentProperty, "PatientSSN");
            lblPatientStreetAddressBound.SetBinding(ContentProperty, "PatientStreetAddress");
            lblPatientPatientZipBound.SetBinding(ContentProperty, "PatientZip");
            lblPatientPatientCityBound.SetBinding(ContentProperty, "PatientCity");
            lblPatientPatientPhoneBound.SetBinding(ContentProperty, "PatientPhone");
            lblPatientPatientMobileBound.SetBinding(ContentProperty, "PatientMobile");
            // These dotted paths read through the request's Sender object, so if Sender is null
            // all three sender labels stay empty.
            lblSenderOrganisationNameBound.SetBinding(ContentProperty, "Sender.InstName");
            lblSenderDepartmentNameBound.SetBinding(ContentProperty, "Sender.DepartmentName");
            lblSenderTreaterNameBound.SetBinding(ContentProperty, "Sender.PersonName");

            // The indexer [0] means only the first entry of MessageOriginalRecipients is shown. If
            // that collection is empty or missing, all three receiver labels stay blank.
            lblRecieverOrganisationNameBound.SetBinding(ContentProperty, "MsgHeaderInfo.MessageOriginalRecipients[0].InstName");
            lblRecieverDepartmentNameBound.SetBinding(ContentProperty, "MsgHeaderInfo.MessageOriginalRecipients[0].DepartmentName");
            lblRecieverPersonNameBound.SetBinding(ContentProperty, "MsgHeaderInfo.MessageOriginalRecipients[0].PersonName"); 
        }

        /// <summary>
        /// Translates the controls
        /// </summary>
        private void Translate()
        {
            lblReciever.Content = Properties.Resources.ctrlPatientInfo_lblReciever;
            lblPatientInformation.Content = Properties.Resources.ctrlPatientInfo_lblPatientInformation;
            lblSender.Content = Properties.Resources.ctrlPatientInfo_lblSender;
            lblSenderOrganisationName.Content = Properties.Resources.ctrlPatientInfo_lblOrganisation_Name_Name;
            lblSenderDepartmentName.Content = Properties.Resources.ctrlPatientInfo_lblDepartmentName_Name;
            lblPatientName.Content = Properties.Resources.ctrlPatientInfo_lbl_PatientName_Name;
            lblPatientBirthNumber.Content = Properties.Resources.ctrlPatientInfo_lblPatient_BirthNumber_BirthNumber;
            lblPatientStreetAddress.Content = Properties.Resources.ctrlPatientInfo_lblPatient_StreetAddress_StreetAddress;
            lblPatientPatientZip.Content = Properties.Resources.ctrlPatientInfo_lblPatientPatient_Zip_ZIp;
            // Both phone captions come from the same resource string. The " 1" and " 2" suffixes
            // tell them apart, with the first over PatientPhone and the second over PatientMobile.
            lblPatientPatientPhone.Content = Properties.Resources.ctrlPatientInfo_lblPatientPatient_Phone_Phone + " 1";
            lblPatientPatientMobile.Content = Properties.Resources.ctrlPatientInfo_lblPatientPatient_Phone_Phone + " 2";
            lblPatientCity.Content = Properties.Resources.ctrlPatientInfo_lblPatient_City_City;
            lblRecieverOrganisationName.Content = Properties.Resources.ctrlPatientInfo_lbl_Reciever_OrgName_Name;
            lblRecieverDepartmentName.Content = Properties.Resources.ctrlPatientInfo_llbl_Reciever_DepName_Name;
            lblSenderTreaterName.Content = Properties.Resources.ctrlPatientInfo_lbl_Reciever_PersonName_Name;
            lblRecieverPersonName.Content = Properties.Resources.ctrlPatientInfo_lbl_Reciever_PersonName_Name;
        }
    }
}
