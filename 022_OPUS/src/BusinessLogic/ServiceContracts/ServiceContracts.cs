/*
 * These WCF service contracts receive messages, handle files and inbound requests, take online
 * bookings and answer an admin ping. The first two contracts set each action explicitly.
 * IOnlineBooking and IServiceAdmin take WCF's default action, built as namespace, contract name
 * and operation name. For those two, renaming an interface or method changes what clients must
 * send.
 */
using System;
using System.ServiceModel;
using OPUS.BusinessLogic.DataContracts;
using OPUS.BusinessLogic.DataContracts.OnlineBooking;

namespace OPUS.BusinessLogic.ServiceContracts
{
    /// <summary>
    /// Definition of IMessageReceiver
    /// </summary>
    [ServiceContract(Namespace = "http://Opus.MessageModel")]
    public interface IMessageReceiver
    {
        /// <summary>
        /// The explicit Action makes the SOAP action the plain string "TransferMessage", so clients
        /// must send exactly that value.
        /// </summary>
        [OperationContract(Action = "TransferMessage")]
        MessageResponse TransferMessage(Message message);

        [OperationContract(Action = "TestConnection")]
        MessageResponse TestConnection();
    }    
    
    /// <summary>
    /// Definition of INavetReceiver
    /// </summary>
    [ServiceContract(Namespace = "http://Opus.MessageModel")]
    public interface INavetReceiver
    {
        [OperationContract(Action = "HandleNavetAnnouncementFile")]
        bool HandleNavetAnnouncementFile(string path);
        
        /// <summary>
        /// This operation is not marked IsOneWay, so callers wait for the reply even though it
        /// returns void.
        /// </summary>
        [OperationContract(Action = "SendInFileToNavet")]
        void SendInFileToNavet();
        
        [OperationContract(Action = "CreateInFile")]
        void CreateInFile(string path, string orderID, string runWhenOK, string runWhenFailed);
    }

    /// <summary>
    /// Definition of IOnlineBooking
    /// </summary>
    [ServiceContract(Namespace = "http://Opus.BookingModel")]
    public interface IOnlineBooking
    {
        [OperationContract]
        string Ping();

        [OperationContract]
        CheckPatientResponse CheckPatientExists(string personalNo);

        [OperationContract]
        ClinicCollection GetClinics();

        [OperationContract]
        TreaterCollection GetTreatersByClinic(Clinic clinic);

        [OperationContract]
        TreatmentCollection GetTreatmentsByClinic(Clinic clinic);

        [OperationContract]
        TreatmentCollection GetTreatmentsByTreater(Clinic clinic, Treater treater);

        [OperationContract]
        BookingCollection GetFreeBookings(Booking booking, TimeSlot searchCriteria);

        [OperationContract]
        BookingResponse CreateBooking(Booking booking);

        [OperationContract]
        OnlineBookingSettings GetSettingsByClinic(Clinic clinic);

        [OperationContract]
        OnlineBookingSettings GetSettingsByTreater(Treater treater);

        [OperationContract]
        BookingCollection GetBookingByPatient(Patient patient);

        [OperationContract]
        BookingResponse RescheduleBooking(Booking booking);

        [OperationContract]
        BookingResponse CancelBooking(Booking booking);
    }

    /// <summary>
    /// Definition of IServiceAdmin
    /// </summary>
    [ServiceContract()]
    public interface IServiceAdmin
    {
        [OperationContract()]
        void Ping();
    }
}
