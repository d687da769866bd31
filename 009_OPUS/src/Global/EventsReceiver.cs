/*
 * Defines plain event data holders passed between parts of the client: a save check, SFM
 * registration and notification color data, SMS form parameters, a user identity, dental form
 * refresh options, and a regress registration for a payment. Each one is filled by its
 * constructor, and handlers read its fields and properties. The save check is the one type whose
 * handlers are expected to write back.
 */
using System;
using System.Collections;
using System.Drawing;

using OPUS.BusinessLogic.Controllers;

namespace OPUS.Global
{
    /// <summary>
    /// Starts out permissive, with OkToSave true and ErrorText empty. An event with no handler, or
    /// handlers that change nothing, therefore allows the save.
    /// </summary>
    public class CheckIfPatientCanBeSavedEventArgs : EventArgs
    {
        public bool OkToSave { get; set; }
        public string ErrorText { get; set; }

        public CheckIfPatientCanBeSavedEventArgs()
        {
            OkToSave = true;
            ErrorText = "";
        }
    }


    public class OpusSFMNRegisterCaveEventArgs : EventArgs
    {
        /// <summary>
        /// Holds the controller, the patient ticket and the actor ID exactly as given to the
        /// constructor.
        /// </summary>
        public SfmController SfmController { get; set; }
        public string PatientTicket { get; set; }
        public int PatientActorId { get; set; }

        public OpusSFMNRegisterCaveEventArgs(SfmController sfmController, string patientTicket, int patientActorId)
        {
            SfmController = sfmController;
            PatientTicket = patientTicket;
            PatientActorId = patientActorId;
        }
    }


    public class OpusSFMNotificationColorEventArgs: EventArgs
    {
        /// <summary>
        /// A public field rather than a property, so a handler can change the color in place.
        /// </summary>
        public Color Color;

        public OpusSFMNotificationColorEventArgs(Color color)
        {
            Color = color;
        }
    }


    public class OpusSMSFormEventArgs : EventArgs
    {
        public ArrayList DataSMS { get; set; }
        public long BookingID { get; set; }
        public int CustomerID { get; set; }
        public int EmployeeID { get; set; }
        public int BusinessID { get; set; }
        public DateTime ActivityStart { get; set; }
        public DateTime ActivityEnd { get; set; }
        public bool CheckSMSService { get; set; }

        /// <summary>
        /// This constructor carries no booking context: it sets the IDs to zero and both times to
        /// DateTime.MinValue. Those values mark arguments built without booking details.
        /// </summary>
        public OpusSMSFormEventArgs(ArrayList dataSMS, bool checkSMSService)
        {
            DataSMS = dataSMS;
            BookingID = 0;
            CustomerID = 0;
            EmployeeID = 0;
            BusinessID = 0;
            ActivityStart = DateTime.MinValue;
            ActivityEnd = DateTime.MinValue;
            CheckSMSService = checkSMSService;
        }

        public OpusSMSFormEventArgs(ArrayList dataSMS, long bookingID, int customerID, int employeeID, int businessID, DateTime activityStart, DateTime activityEnd, bool checkSMSService)
        {
            DataSMS = dataSMS;
            BookingID = bookingID;
            CustomerID = customerID;
            EmployeeID = employeeID;
            BusinessID = businessID;
            ActivityStart = activityStart;
            ActivityEnd = activityEnd;
            CheckSMSService = checkSMSService;
        }
    }


    public class OpusUserEventArgs : EventArgs
    {
        public int UserID { get; set; }
        public int EmployeeID { get; set; }

        public OpusUserEventArgs(int userID, int employeeID)
        {
            UserID = userID;
            EmployeeID = employeeID;
        }
    }


    public class RefreshDentalFormsEventArgs : EventArgs
    {
        /// <summary>
        /// These are public fields, not properties. Both flags are set exactly as passed, with no
        /// defaults.
        /// </summary>
        public bool CreateTeeth;
        public bool ActiveCustomerChanged;

        public RefreshDentalFormsEventArgs(bool createTeeth, bool activeCustomerChanged)
        {
            CreateTeeth = createTeeth;
            ActiveCustomerChanged = activeCustomerChanged;
        }
    }


    public class RegisterRegressEventArgs : EventArgs
    {
        /// <summary>
        /// These public fields hold the patient actor ID, the BetalingID and the invoice number,
        /// set once by the constructor.
        /// </summary>
        public int PatientActorId;
        public int BetalingID;
        public int InvoiceNo;

        public RegisterRegressEventArgs(int patientActorId, int betalingID, int invoiceNo)
        {
            PatientActorId = patientActorId;
            BetalingID = betalingID;
            InvoiceNo = invoiceNo;
        }
    }

}
