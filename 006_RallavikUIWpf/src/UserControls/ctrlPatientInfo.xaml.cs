/*
 * Shows a remittance's sender, receiver and patient details in a WPF user control. The constructor
 * fills the static captions from resources, and DataBind makes the RemittanceInfo the DataContext.
 * For Swedish remittances, ApplyKiUpdates then overrides some captions and binds the referring and
 * receiving treater and student labels to KI-specific properties of that same object. The
 * change-service button gets a sender service row, either picked in frmRemittanceSender or the
 * only one available, and copies its name and HerId into the sender service labels. ApplyKiUpdates
 * binds to the current DataContext, so it must run after DataContext is set, which both DataBind
 * overloads ensure.
 */
using System.Data;
using Rallavik.UI.Wpf.Windows;
using Rallavik.UI.Wpf.Properties;
using OPUS.BusinessLogic.Entities;
using OPUS.Global;
using OPUS.UI.General;

namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// Interaction logic for ctrlPatientInfo.xaml
    /// </summary>
    public partial class ctrlPatientInfo
    {
        /// <summary>
        /// Last bound RemittanceInfo; always the same reference that DataBind assigns to
        /// DataContext.
        /// </summary>
        private RemittanceInfo remittanceInfo;
        public ctrlPatientInfo()
        {
            InitializeComponent();
            // Must follow InitializeComponent, because the named labels it writes to are created
            // there and are null before.
            Translate();
        }
        /// <summary>
        /// Populates the control with Remittance data.
        /// </summary>
        /// <param name="remittance"></param>
        public void DataBind(Remittance remittance)
        {
            // Uses the RemittanceInfo held by the remittance, so a null remittance throws here
            // before anything is bound.
            remittanceInfo = remittance.RemittanceInfo;
            DataContext = remittanceInfo;
            if(OpusGlobal.Instance().IsSwedishRemittance())
            {
                ApplyKiUpdates();
            }
        }
        /// <summary>
        /// Populates the control with Remmitance data
        /// </summary>
        /// <param name="remInfo"></param>
        public void DataBind(RemittanceInfo remInfo)
        {
            // Clearing first forces a change notification even when the same RemittanceInfo is
            // passed again, since setting DataContext to an identical reference raises no change
            // and bindings would not refresh.
            DataContext = null;
            remittanceInfo = remInfo;
            DataContext = remittanceInfo;
            if(OpusGlobal.Instance().IsSwedishRemittance())
            {
                ApplyKiUpdates();
            }
        }

        /// <summary>
        /// Translate labels and controls
        /// </summary>
        private void Translate()
        {
            lblReciever.Content = Properties.Resources.ctrlPatientInfo_lblReciever;
            lblPatientInformation.Content = Properties.Resources.ctrlPatientInfo_lblPatientInformation;
            lblSender.Content = Properties.Resources.ctrlPatientInfo_lblSender;
            lblOrganisation_Name_Name.Content = Properties.Resources.ctrlPatientInfo_lblOrganisation_Name_Name;
            lblOrganisation_Number_Number.Content = Properties.Resources.ctrlPatientInfo_lblOrganisation_Number_Number;
            lblDepartmentName_Name.Content = Properties.Resources.ctrlPatientInfo_lblDepartmentName_Name;
            lblDepartmentOrgNumber_Number.Content = Properties.Resources.ctrlPatientInfo_lblDepartmentOrgNumber_Number;
            lbl_PatientName_Name.Content = Properties.Resources.ctrlPatientInfo_lbl_PatientName_Name;
            lblPatient_BirthNumber_BirthNumber.Content = Properties.Resources.ctrlPatientInfo_lblPatient_BirthNumber_BirthNumber;
            lblPatient_StreetAddress_StreetAddress.Content = Properties.Resources.ctrlPatientInfo_lblPatient_StreetAddress_StreetAddress;
            lblPatientPatient_Zip_ZIp.Content = Properties.Resources.ctrlPatientInfo_lblPatientPatient_Zip_ZIp;
            // Both phone captions share one resource text and are told apart only by the appended
            // " 1" and " 2".
            lblPatientPatient_Phone_Phone.Content = Properties.Resources.ctrlPatientInfo_lblPatientPatient_Phone_Phone + " 1";
            lblPatientPatient_Phone_Mobile.Content = Properties.Resources.ctrlPatientInfo_lblPatientPatient_Phone_Phone + " 2";
            lblPatient_City_City.Content = Properties.Resources.ctrlPatientInfo_lblPatient_City_City;

            lbl_Reciever_OrgName_Name.Content = Properties.Resources.ctrlPatientInfo_lbl_Reciever_OrgName_Name;
            lbl_Reciever_OrgNo_No.Content = Properties.Resources.ctrlPatientInfo_lbl_Reciever_OrgNo_No;
            lbl_Reciever_DepName_Name.Content = Properties.Resources.ctrlPatientInfo_llbl_Reciever_DepName_Name;
            lbl_Reciever_OrgNo_No1.Content = Properties.Resources.ctrlPatientInfo_lbl_Reciever_OrgNo_No1;
            lbl_Reciever_PersonId_Id.Content = Properties.Resources.ctrlPatientInfo_lbl_Reciever_PersonId_Id;
            lblReferringTreater_HerID_HerID.Content = Properties.Resources.ctrlPatientInfo_lblReferringTreater_HerID_HerID;
            
            lblService.Content = Properties.Resources.ctrlPatientInfo_lblService;
            lblServiceHerId.Content = Properties.Resources.ctrlPatientInfo_lblServiceHerId;
            // The receiver's service captions reuse the sender's resource strings.
            lbl_Receiver_Service.Content = Properties.Resources.ctrlPatientInfo_lblService;
            lbl_Receiver_ServiceHerId.Content = Properties.Resources.ctrlPatientInfo_lblServiceHerId;
        }

        /// <summary>
        /// Hides the service related labels/fields
        /// </summary>
        internal void HideServiceFields()
        {
            // Hidden keeps each label's layout space, so the surrounding fields do not shift when
            // these disappear.
            lblService.Visibility = System.Windows.Visibility.Hidden;
            lblServiceHerId.Visibility = System.Windows.Visibility.Hidden;
            lblServiceName.Visibility = System.Windows.Visibility.Hidden;
            lblServiceHerIdNumber.Visibility = System.Windows.Visibility.Hidden;

            lbl_Receiver_Service.Visibility = System.Windows.Visibility.Hidden;
            lbl_Receiver_ServiceHerId.Visibility = System.Windows.Visibility.Hidden;
            lblReceiver_ServiceName.Visibility = System.Windows.Visibility.Hidden;
            lblReceiver_ServiceHerIdNumber.Visibility = System.Windows.Visibility.Hidden;
        }


        /// <summary>
        /// Applies updates related to KI if swedish.
        /// </summary>
        internal void ApplyKiUpdates()
        {
            // Replaces the translated caption from Translate with fixed Swedish text; this happens
            // on every Swedish DataBind.
            lblReferringTreater_HerID_HerID.Content = "Behandlar-ID";

            // Source is captured as the DataContext object at this moment, so the binding keeps
            // pointing at that object and is rebuilt by the next DataBind call.
            var bindName = new System.Windows.Data.Binding
            {
                Path = new System.Windows.PropertyPath("ReferingTreaterKiName"),
                Mode = System.Windows.Data.BindingMode.OneWay,
                Source = DataContext
            };
            // SetBinding replaces whatever binding or value Content had, so repeated calls do not
            // stack bindings.
            System.Windows.Data.BindingOperations.SetBinding(lblReferringTreater_Name, System.Windows.Controls.Label.ContentProperty, bindName);

            var bindNumber = new System.Windows.Data.Binding
            {
                Path = new System.Windows.PropertyPath("ReferringTreaterEmployeeNumber"),
                Mode = System.Windows.Data.BindingMode.OneWay,
                Source = DataContext
            };
            System.Windows.Data.BindingOperations.SetBinding(lblReferringTreater_HerID, System.Windows.Controls.Label.ContentProperty, bindNumber);

            var bindStudentName = new System.Windows.Data.Binding
            {
                Path = new System.Windows.PropertyPath("ReferringStudentName"),
                Mode = System.Windows.Data.BindingMode.OneWay,
                Source = DataContext
            };
            System.Windows.Data.BindingOperations.SetBinding(lblReferringStudent_Name, System.Windows.Controls.Label.ContentProperty, bindStudentName);
            // The student caption is written only when the bound value is non-null; it is never
            // reset, so a caption set for an earlier remittance stays when a later one has no
            // student.
            if(lblReferringStudent_Name.Content != null)
            {
                lblReferringStudent_Name_Name.Content = "Student namn";
            }


            var bindStudentNumber = new System.Windows.Data.Binding
            {
                Path = new System.Windows.PropertyPath("ReferringStudentEmployeeNumber"),
                Mode = System.Windows.Data.BindingMode.OneWay,
                Source = DataContext
            };
            System.Windows.Data.BindingOperations.SetBinding(lblReferringStudent_HerID, System.Windows.Controls.Label.ContentProperty, bindStudentNumber);
            if(lblReferringStudent_HerID.Content != null)
            {
                lblReferringStudent_HerID_HerID.Content = "Student Behandlar-ID";
            }


            // The receiving side repeats the referring pattern: treater name and employee number
            // always bound, student captions conditional.
            var bindRecievingName = new System.Windows.Data.Binding
            {
                Path = new System.Windows.PropertyPath("RecievingTreaterKiName"),
                Mode = System.Windows.Data.BindingMode.OneWay,
                Source = DataContext
            };
            System.Windows.Data.BindingOperations.SetBinding(lblReciever_PersonName, System.Windows.Controls.Label.ContentProperty, bindRecievingName);


            var bindRecievingNumber = new System.Windows.Data.Binding
            {
                Path = new System.Windows.PropertyPath("RecieverTreaterEmployeeNumber"),
                Mode = System.Windows.Data.BindingMode.OneWay,
                Source = DataContext
            };
            System.Windows.Data.BindingOperations.SetBinding(lblReciever_PersonId, System.Windows.Controls.Label.ContentProperty, bindRecievingNumber);

            var bindRecievingStudentName = new System.Windows.Data.Binding
            {
                Path = new System.Windows.PropertyPath("RecieverStudentName"),
                Mode = System.Windows.Data.BindingMode.OneWay,
                Source = DataContext
            };
            System.Windows.Data.BindingOperations.SetBinding(lblReciever_Student_Name, System.Windows.Controls.Label.ContentProperty, bindRecievingStudentName);
            if(lblReciever_Student_Name.Content != null)
            {
                lbl_Reciever_Student_Name_Name.Content = "Student namn";
            }


            var bindRecievingStudentNumber = new System.Windows.Data.Binding
            {
                Path = new System.Windows.PropertyPath("RecieverStudentEmployeeNumber"),
                Mode = System.Windows.Data.BindingMode.OneWay,
                Source = DataContext
            };
            System.Windows.Data.BindingOperations.SetBinding(lblReciever_Student_HerID, System.Windows.Controls.Label.ContentProperty, bindRecievingStudentNumber);
            if(lblReciever_Student_HerID.Content != null)
            {
                lbl_Reciever_Student_HerID_HerID.Content = "Student Behandlar-ID";
            }
        }

        /// <summary>
        /// Fills only the sender service labels; the receiver service labels are left unchanged.
        /// </summary>
        private void btnChangeService_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            DataRow selectedRow = null;
            // The form is created before deciding whether to show it, because its
            // SelectionRequired and GetSenderRow decide between a dialog and a direct pick.
            frmRemittanceSender frm = new frmRemittanceSender();
            // GetWindow returns null when this control is not hosted in a window; the owner is
            // then left unset and the dialog is shown without one.
            var win = System.Windows.Window.GetWindow(this);
            if(win != null)
            {
                frm.Owner = win;
            }
            
            if(frm.SelectionRequired)
            {
                var result = frm.ShowDialog();
                // ShowDialog returns a nullable bool, and only an explicit true counts as a
                // choice; cancelling leaves selectedRow null so the labels keep their values.
                if(result.HasValue && result.Value)
                {
                    selectedRow = frm.SelectedRow;
                }
            }
            else
            {
                // Without a required choice, the single sender row is taken directly and the user
                // is told that only one service exists; a null row skips both the message and the
                // update.
                selectedRow = frm.GetSenderRow();
                if(selectedRow != null)
                {
                    UserMessage.ShowInformation(Properties.Resources.ctrlPatientInfo_OnlyOneServiceAvailable);
                }
            }
           
            if(selectedRow != null)
            {
                // The row must have ServiceName and HerId columns, or the name indexer throws an
                // ArgumentException; a DBNull value becomes an empty string through ToString.
                lblServiceName.Content = selectedRow["ServiceName"].ToString();
                lblServiceHerIdNumber.Content = selectedRow["HerId"].ToString();

            }

        }
    }
}
