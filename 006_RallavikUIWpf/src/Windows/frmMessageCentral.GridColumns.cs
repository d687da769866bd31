/*
 * Declares three private enums on the frmMessageCentral page class that give fixed integer indices
 * to named columns for remittance, time request and time booking messages, so the class can use a
 * name instead of a bare number.
 */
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
        /// Values are sparse: only 2, 3, 8, 9 and 11 have names, so (int)RemittanceStatus gives 9
        /// and indices 4 to 7 have no member.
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
            MessageGuid = 0,
            MessageDate = 1,
            MessageType = 2,
            TimeRequestStatus = 3
        }

        /// <summary>
        /// Uses the same 0 to 3 numbering as GridColumnsTimeRequest and differs only in the status
        /// member's name, so editing one enum leaves the other unchanged.
        /// </summary>
        private enum GridColumnsTimeBooking
        {
            MessageGuid = 0,
            MessageDate = 1,
            MessageType = 2,
            TimeBookingStatus = 3,
        }

        #endregion
    }
}
