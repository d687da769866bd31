/*
 * Window that shows a single treatment request and hands its actions to a
 * TreatmentRequestUIController. The constructor runs in a fixed order: it stores the mode, creates
 * the controller around this window and the request, binds the three user controls to the
 * controller's request, and sets their visibility according to the mode. It then wires the
 * header's send event and applies the localized texts. The Send, Register and Print handlers only
 * forward sender and event args to the controller, while Cancel simply closes the window.
 */
using System.Drawing.Printing;
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Exceptions;
//using OPUS.BusinessLogic.VO;
using OPUS.DataAccess;
using Rallavik.UI.Wpf.Base;
//using Rallavik.UI.Wpf.BusinessLogic;
//using Rallavik.UI.Wpf.ClientXNetS1011Service;
//using Rallavik.UI.Wpf.Classes;
//using Rallavik.UI.Wpf.EnvironmentSettings;
//using Rallavik.UI.Wpf.Extentions;
//using Rallavik.UI.Wpf.ExtranetS1002Service;
//using Rallavik.UI.Wpf.ExtranetS1003Service;
//using Rallavik.UI.Wpf.ExtranetS1007Service;
//using Rallavik.UI.Wpf.ExtranetS9004Service;
//using Rallavik.UI.Wpf.ExtranetService;
//using Rallavik.UI.Wpf.ExtranetServiceS1001;
//using Rallavik.UI.Wpf.ExtranetServiceS9003;
//using Rallavik.UI.Wpf.Messages;
//using Rallavik.UI.Wpf.OperationUIBusinessLogic;
//using Rallavik.UI.Wpf.ReceiveServiceS9002;
using Rallavik.UI.Wpf.Reports;
//using Rallavik.UI.Wpf.SendServiceS8004;
using Rallavik.UI.Wpf.UIControllers;
using Rallavik.UI.Wpf.UserControls;
//using Rallavik.UI.Wpf.ValidationService;
//using Rallavik.UI.Wpf.ClientS5003Service;
//using Rallavik.UI.Wpf.ClientS5000Test;
//using Rallavik.UI.Wpf.ClientM1012Service;
//using Rallavik.UI.Wpf.EFormidling;
//using Rallavik.UI.Wpf.SendMarkedAsReadService;
//using Rallavik.UI.Wpf.Sikkerhet.Smsinfo;
//using Rallavik.UI.Wpf.ExtraServices;
//using Rallavik.UI.Wpf.ClientS6003Service;
//using Rallavik.UI.Wpf.ClientS0227Service;
using System.Windows.Threading;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmTreatmentRequest : frmBase
    {
        private TreatmentRequestUIController _trController;
        public RemittanceFormModesEnum _mode { get; set; }

        public frmTreatmentRequest(RemittanceFormModesEnum mode, TreatmentRequest tr)
        {
            InitializeComponent();
            
            //Assign parameters
            _mode = mode;

            // The controller must exist before DataBindUserControls, which reads the request
            // through it.
            _trController = new TreatmentRequestUIController(this, tr);

            DataBindUserControls();

            // Runs after _mode is assigned, because the switch reads it.
            GuiSetup();

            // The header's own SendClicked event is routed to the same handler as the send button,
            // so both paths reach the controller's Send.
            ctrlMessageHeader.SendClicked +=new RoutedEventHandler(btnSend_Click);

            // Runs last, after the mode-specific layout, and sets only the title and the Cancel
            // and Register captions.
            Translate();
        }

        private void Translate()
        {
            Title = Properties.Resources.frmTreatmentRequest_Title;
            btnCancel.Content = Properties.Resources.frmTreatmentRequest_btnCancel;
            btnRegister.Content = Properties.Resources.frmTreatmentRequest_btnRegister;
        }

        private void GuiSetup()
        {
            // Only Untitled and CreateNew are handled; any other mode leaves the controls and the
            // Print and Register buttons as the XAML defines them.
            switch (_mode)
            {
                case RemittanceFormModesEnum.Untitled:

                    // Untitled mode makes the request read-only and shows Print and Register,
                    // whereas CreateNew hides both buttons.
                    ctrlTreatmentRequest.GUISetupReadOnly();
                    
                    ctrlMessageHeader.GUISetupReadOnly_TreatmentRequests(); //remove for visible header
                
                    btnPrint.Visibility = Visibility.Visible;
                    btnRegister.Visibility = Visibility.Visible;
                    break;

                // ************************************** CreateNew Mode **************************************//
                case RemittanceFormModesEnum.CreateNew:

                    //Update the message header
                    ctrlMessageHeader.GUISetupCreateNew_TreatmentRequests();

                    btnPrint.Visibility = Visibility.Collapsed;
                    btnRegister.Visibility = Visibility.Collapsed;
                    break;
            }
        }

        private void DataBindUserControls()
        {
            // TreatmentRequest() is called once per control, so each control binds to whatever the
            // controller returns on that call.
            ctrlTreatmentRequestInfo.DataBind(_trController.TreatmentRequest());
            ctrlMessageHeader.DataBind(_trController.TreatmentRequest());
            ctrlTreatmentRequest.DataBind(_trController.TreatmentRequest());
        }

        //Buttons
        private void btnSend_Click(object sender, RoutedEventArgs e)
        {
            // Receives clicks from both the send button and the header's SendClicked event.
            _trController.Send(sender,e);
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // Closes the window without calling the controller.
            Close();
        }

        private void btnRegister_Click(object sender, RoutedEventArgs e)
        {
            // Only reachable when the Register button is visible, which GuiSetup allows in
            // Untitled mode.
            _trController.Register(sender, e);
        }

        private void btnPrint_Click(object sender, RoutedEventArgs e)
        {
            // Print is likewise only visible in Untitled mode.
            _trController.Print(sender, e);
        }

    }
}
