using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using OPUS.BusinessLogic.Common;
using OPUS.BusinessLogic.DataAccess.ExternalMessageDataAccess;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Exceptions;
using OPUS.BusinessLogic.Functions.ExternalMessageFunctions;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.ModuleAccess;
using Rallavik.UI.Wpf.Base;
using Rallavik.UI.Wpf.UserControls;
using Rallavik.UI.Wpf.Properties;
using Syncfusion.Windows.Controls.Grid;
using OPUS.BusinessLogic.ModuleController;
using OPUS.BusinessLogic.PublisherServices;
using Rallavik.UI.Wpf.Common;
using OPUS.BusinessLogic.DataAccess;
using OPUS.UI.Main.Controller;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmMessageCentral.xaml
    /// </summary>
    public partial class frmMessageCentral : pageBase, ISubscriber
    {
        #region Enums

        /// <summary>
        /// Values are column indexes in the remittance grid, not sequential, so they must track the
        /// grid's column layout.
        /// </summary>
        private enum GridColumnsRemittance
        {
            IsPatientIdentificationOK = 2,
            PatientIdentificationDescription = 3,
            IsSenderInfoOK = 8,
            RemittanceStatus = 9,
            ResponseCount = 11
        }

        private enum GridColumnsTimeRequest
        {
            /// <summary>
            /// Column indexes in the time request grid; the message GUID sits in the first column.
            /// </summary>
            MessageGuid = 0,
            MessageDate = 1,
            MessageType = 2,
            TimeRequestStatus = 3
        }

        private enum GridColumnsTimeBooking
        {
            MessageGuid = 0,
            MessageDate = 1,
            MessageType = 2,
            TimeBookingStatus = 3,
        }

        #endregion
    }

    internal class PreviewItem
    {
        public string Header { get; set; }
        /// <summary>
        /// Received is never set in this constructor, so it stays null.
        /// </summary>
        public string Received { get; set; }
        public string Registered { get; set; }
        public string From { get; set; }
        public string To { get; set; }
        public string FreeText { get; set; }
        /// <summary>
        /// Fields stays null for time requests and time bookings; only remittances and remittance
        /// responses fill it.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<Field> Fields { get; set; }

        public PreviewItem(ExternalMessage extMessage)
        {
            // Exact type comparison, not "is": a subclass of one of these types matches no branch
            // and gets no Header or FreeText.
            if (extMessage.GetType() == typeof(TimeRequest))
            {
                TimeRequest timeRequest = (TimeRequest)extMessage;
                this.Header = Resources.frmMessageCentral_MessageType_TimeRequest;
                this.FreeText = timeRequest.GetFreeText();
            }
            else if (extMessage.GetType() == typeof(Remittance))
            {
                Remittance remittance = (Remittance)extMessage;
                this.Header = Resources.frmMessageCentral_MessageType_Remittance;
                // Remittances carry no free text; their content is shown as Fields built by
                // ctrlViewXml instead.
                this.FreeText = "";
                // The control is created only to produce the Fields collection from the
                // remittance; it is never shown here.
                ctrlViewXml ctrlRemittance = new ctrlViewXml();
                ctrlRemittance.BindData(remittance);
                this.Fields = ctrlRemittance.Fields;
            }
            else if (extMessage.GetType() == typeof(RemittanceResponse))
            {
                RemittanceResponse remittanceResp = (RemittanceResponse)extMessage;
                this.Header = Resources.frmMessageCentral_MessageType_RemittanceResponse;
                this.FreeText = "";
                ctrlViewXml ctrlRemittanceResp = new ctrlViewXml();
                ctrlRemittanceResp.BindData(remittanceResp);
                this.Fields = ctrlRemittanceResp.Fields;

            }
            else if (extMessage.GetType() == typeof(OPUS.BusinessLogic.Entities.TimeBooking))
            {
                OPUS.BusinessLogic.Entities.TimeBooking timeBooking = (OPUS.BusinessLogic.Entities.TimeBooking)extMessage;
                this.Header = Resources.frmMessageCentral_MessageType_Timebooking;
                this.FreeText = timeBooking.GetFreeText();
            }

            // These three are set for every message type, including one matching no branch above.
            // Registered is the message date rendered with the current culture's format.
            this.Registered = extMessage.MessageDate.ToString();
            this.From = extMessage.SenderName;
            this.To = extMessage.ReceiverName;
        }
    }
}
