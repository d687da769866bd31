// The preview row that frmMessageCentral's UpdateTimeRequest/UpdateTimeBooking (frmMessageCentral.MessageActions.cs) show.
using OPUS.BusinessLogic.Entities;
using Rallavik.UI.Wpf.Properties;
using Rallavik.UI.Wpf.UserControls;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Built from one external message: the header, free text and field list depend on which
    /// message type it is, while the date, sender and receiver are read the same way for every
    /// type.
    /// </summary>
    internal class PreviewItem
    {
        public string Header { get; set; }
        public string Received { get; set; }
        public string Registered { get; set; }
        public string From { get; set; }
        public string To { get; set; }
        public string FreeText { get; set; }
        /// <summary>
        /// Filled only for a remittance or a remittance response; stays null for time requests and
        /// bookings.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<Field> Fields { get; set; }

        public PreviewItem(ExternalMessage extMessage)
        {
            // GetType() is compared with typeof, so only an exact type matches; any other type
            // leaves Header, FreeText and Fields null.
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
                this.FreeText = "";
                // The control is created only to bind the remittance and hand over its Fields; the
                // control itself is not kept.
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

            // Registered takes the message date, formatted by the current culture's default
            // ToString.
            this.Registered = extMessage.MessageDate.ToString();
            this.From = extMessage.SenderName;
            this.To = extMessage.ReceiverName;
        }
    }
}
