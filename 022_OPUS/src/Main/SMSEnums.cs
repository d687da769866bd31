using System;

namespace OPUS.Main
{
    [Serializable]
    public enum SMS_HandleSMSReminder
    {
        WantsSMS = 0,
        Mobile = 1,
        NoSMS = 2,
        // 032's SMS.cs (reminders for moved bookings): the patient's own SMS setting is WantsSMS (the fetcher keeps only
        // patients with SMS = 1); a valid mobile number alone is Mobile. No other code gives a value for overriding the
        // patient's setting by the dropped booking's SMS: new.
        ReminderSMSHandlingUseObservationSettingOnPatient = WantsSMS,
        NoReminderSMSHandling = Mobile,
        ReminderSMSHandlingOverrideObservationSettingOnPatient = 3,
        // 055's UIScheduler.DeleteBooking (as eHandleSMSReminder) sends the cancellation SMS to every patient with a
        // mobile number (Mobile), or as the patient and guardians chose (WantsSMS).
        RECALL_ALL = Mobile,
        DECIDED_BY_PATIENT = WantsSMS
    }

    [Serializable]
    public enum SMS_Mode : short
    {
        None = 0,
        Automatic = 1,
        Paused = 2,
        Manual = 3
    }

    [Serializable]
    public enum SMS_Patient
    {
        All = 0,
        Active = 1,
        IsPatient = 2,
        NoPatient = 3
    }

    [Serializable]
    public enum SMS_ReadByUser
    {
        /// <summary>
        /// -1 is a filter value meaning no restriction, not a stored state; the same holds for All
        /// in the other SMS enums.
        /// </summary>
        All = -1,
        NotRead = 0,
        Read = 1,
        // 032's frmSMSListReceived: no filter, and read.
        Unset = All,
        Yes = Read
    }

    [Serializable]
    public enum SMS_ReplyStatus : short
    {
        All = -1,
        NoStatus = 0,
        FollowUp = 1,
        // 032's frmSMSListReceived: no filter, and no follow-up.
        Unset = All,
        None = NoStatus
    }

    [Serializable]
    public enum SMS_RequireReply
    {
        None = -1,
        No = 0,
        Yes = 1
    }

    [Serializable]
    public enum SMS_Result
    {
        Failure = 0,
        Success = 1
    }

    [Serializable]
    public enum SMS_SendWhen
    {
        Directly = 0,
        DayBefore = 1,
        // 032's SMS.cs names the two sending times Immediately and XHourBeforeStart (the set number of hours before
        // the start).
        Immediately = Directly,
        XHourBeforeStart = DayBefore
    }

    [Serializable]
    public enum SMS_SetUpMessageEnum
    {
        No = 0,
        OpenWithoutSave = 1,
        OpenSave = 2,
        SendDirectly = 3
    }

    [Serializable]
    public enum SMS_State : short
    {
        Inactive = 0,
        Active = 1,
        Off = Inactive,
        // 032's SMS.TestSMS: SMS possible (Enabled) or not (Blocked).
        Enabled = Active,
        Blocked = Inactive,
        // 055's frmScheduler enables sending when the SMS service is in full use: the active state.
        Full = Active,
        // 055's frmToday shows the SMS state of the day's bookings while SMS is on: the active state.
        On = Active,
        // 055's frmTodaySetting offers the SMS reminder columns when SMS is fully enabled: the active state.
        fully_enabled = Active,
        // 055's frmBooking uses the SMS group only while the SMS service is usable: the active state.
        Working = Active,
        ValidSms = Active,
        SMS_Ok = Active,
        Ready = Active,
        // 055's SchedulerUI rebuilds a resized booking's reminders while the SMS service is online: the active state.
        SMSonline = Active,
        // 032's BusinessUI stores the business card's SMS box in SMSSettings.UseSMS under these names: on, off.
        UseSMS = Active,
        NoSMS = Inactive,
        // 055's SchedulerUI.SalesOfferSms: the SMS test's failing answer ("SMS service not defined or in error state"),
        // which 032's TestSMS gives as Blocked.
        Error = Blocked,
        // 056's archive list enables its SMS button on the test's working answer.
        OK = Active,
        // 055's SchedulerUI sends nothing when the SMS test finds no usable service ("SMS service not defined or in
        // error state"): the test's failing answer.
        NotExist = Blocked,
        Untestet = Blocked,
        // 055's UIScheduler.BookRecallAsync writes the recall bookings' reminders when the SMS test passes: the active state.
        SaveDestination = Active
    }

    /// <summary>
    /// Base states are single bits; composite values add bits, e.g. CancelledAndSent 18 is
    /// Cancelled 16 plus Sent 2.
    /// </summary>
    [Serializable]
    public enum SMS_Status
    {
        All = -1,
        NoStatus = 0,
        Scheduled = 1,
        Sent = 2,
        Answered = 4,
        Failed = 8,
        Cancelled = 16,
        CancelledAndScheduled = 17,
        CancelledAndSent = 18,
        CancelledAndAnswered = 20,
        Retries = 32,
        Expired = 64,
        /// <summary>
        /// SentThenCancelled 65 and AnsweredThenCancelled 66 are Expired 64 plus 1 and 2, and
        /// SendError 70 is 64 plus 6, so bit tests on these values match more than their names
        /// suggest.
        /// </summary>
        SentThenCancelled = 65,
        AnsweredThenCancelled = 66,
        SendError = 70,
        Rescheduled = 128,
        /// <summary>
        /// Rescheduled 128 plus Scheduled 1 is 129; the pattern continues for Sent and Answered.
        /// </summary>
        RescheduledAndScheduled = 129,
        RescheduledAndSent = 130,
        RescheduledAndAnswered = 132,
        ErrorInProcess = 256,
        // The names 032's SMS.cs reads: a cancel or a new time before sending, after sending and after the reply.
        NotSet = NoStatus,
        SentError = SendError,
        CancelledBeforeSent = CancelledAndScheduled,
        CancelledAfterSent = CancelledAndSent,
        CancelledAfterReplied = CancelledAndAnswered,
        RescheduledBeforeSent = RescheduledAndScheduled,
        RescheduledAfterSent = RescheduledAndSent,
        RescheduledAfterReplied = RescheduledAndAnswered,
        // The names 032's frmSMS pieces, frmSMSListSent, frmSendMailList and ConsolidatedSMSVisitor (other versions) read:
        // a message waiting to be sent, sent (delivered), replied to (received, confirmed), failed, and not sent yet.
        SMS_Status_PendingSend = Scheduled,
        Queued = Scheduled,
        SMS_Status_Sent = Sent,
        Transmitted = Sent,
        SMS_Status_Received = Answered,
        Confirmed = Answered,
        UnableToSend = Failed,
        Retrying = Retries,
        NotSent = NoStatus,
        // frmSMSListSent: NONE is the list's "all" entry (and an empty status), NONE_CONFIRMED the last state it lists.
        NONE = All,
        NONE_CONFIRMED = ErrorInProcess,
        // new: a message handed to the sender and not yet reported back (frmSMSListSent never offers it in its
        // filter, frmSendMailList shows it for a mail being sent); no state of this enum stands for it. 512 is a free bit.
        IN_QUEUE = 512,
        Sending = IN_QUEUE,
        // 056's SendPatientSMS/SendGeneralSMS: a message written by hand in frmSMS, saved to be sent like a scheduled one.
        Editing = Scheduled,
        // 055's UIScheduler (the booking's SMS marks) reads another version's states: sent (ok, delivered, handed to
        // the server), being handed on (to the server, to the mobile operator), failed, failed for good, waiting to
        // be sent again, and waiting to be sent.
        Ok = Sent,
        SMSSent = Sent,
        SMSDelivered = Sent,
        SMSDeliveredOK = Sent,
        SentToServerOK = Sent,
        SendingToServer = IN_QUEUE,
        SendToMobileOperator = IN_QUEUE,
        FailureSendSMSToServer = SendError,
        FailureToSendSMSNoResend = Failed,
        WaitingResendOfSMS = Retries,
        Waiting = Scheduled,
        // 055's SchedulerUI saves a message made from the booking menu to be sent, as a scheduled one.
        Unsent = Scheduled,
        SMSTobeSent = Scheduled
    }

    /// <summary>
    /// Values skip 4, 6 and 8, so they cannot be used as contiguous indexes.
    /// </summary>
    [Serializable]
    public enum SMS_Type
    {
        All = -1,
        General = 0,
        Reminder1 = 1,
        Reminder2 = 2,
        Reminder3 = 3,
        POST_Booking = 5,
        Booking = 7,
        Recall = 9,
        CancellationConfirmation = 10,
        BookingConfirmation = 11,
        SalesOffer = 12,
        PaymentInfo = 13,
        MarketingInformation = 14,
        MultipleAppointmentsReminder = 15,
        // The names 032's SMS.cs reads for the same message types.
        GeneralMessage = General,
        PostBooking = POST_Booking,
        RecallCardSMS = Recall,
        CancellationConfirmationSMS = CancellationConfirmation,
        // The names 032's frmSMS pieces (other versions) read for the four reminder panels of a booking: first,
        // second and third reminder and the message after the appointment (panel 4).
        SMS_Reminder1 = Reminder1,
        SMS_Reminder2 = Reminder2,
        SMS_Reminder3 = Reminder3,
        SMS_PostReminder = POST_Booking,
        ReminderSMS_1 = Reminder1,
        ReminderSMS_2 = Reminder2,
        InviteReplySMS_1 = Reminder3,
        PayReminderSMS = POST_Booking,
        PostReminder = POST_Booking,
        // The one-off messages they show in panel 1: a general message, a confirmation of a changed booking, a recall
        // invitation, a payment message.
        Information = General,
        SMS_Notification = General,
        ReminderSMS = General,
        Change = BookingConfirmation,
        InviteSMS = Recall,
        PaySMS = PaymentInfo,
        // ConsolidatedSMSVisitor: one reminder for all of a patient's appointments of a day.
        ConsolidatedReminder = MultipleAppointmentsReminder,
        // frmSMSListSent: NONE is the list's "all" entry (and an empty type); a new message to the patient of a sent one.
        NONE = All,
        DOUBLE_BOOKING = General,
        // new (frmSMS.cs, frmSMS.ReminderAndSend.cs): one-off messages of other versions with no type here: a waiting-list message,
        // a fourth reminder and the message asking for a mobile number.
        // 056's SendPatientSMS/SendGeneralSMS: a message written by hand, on the general message's settings.
        _NONE = General,
        Wait = 16,
        SMS_Reminder4 = 17,
        SMS_SetMobile = 18,
        // 055's UIScheduler (the booking's SMS marks) names the booking messages after another version: the message
        // sent when the booking is made, the reminder, the confirmation, the thank-you after the visit, the sales
        // offer and the recall (calling card) message are the types above; no other code gives paging the patient a value: new.
        DentalInvitation = Booking,
        DentalReminder = Reminder1,
        DentalConfirmation = BookingConfirmation,
        ThankYouForVisiting = POST_Booking,
        ZalroMexSalesOffer = SalesOffer,
        CallingCard = Recall,
        Paging = 19,
        // 055's frmBooking's SMS choices: the booking, thank-you (after the visit) and sales offer messages.
        BookingBySms = Booking,
        ThankYouForVisitingSms = POST_Booking,
        SalesOfferSMS = SalesOffer,
        // 055's frmPrintRecallCard fetches the supplier's recall SMS template under this name: the recall message.
        PatientRecall = Recall,
        // 055's SchedulerUI (the reminders carried over to a moved booking): the three reminders and the message sent
        // when a booking is made are the types above; a voucher reminder stands in no other file: new.
        FirstReminder = Reminder1,
        SecondReminder = Reminder2,
        ThirdReminder = Reminder3,
        NewAppointment = Booking,
        VoucherReminder = 20,
        // 056's archive list: a free-text SMS to the listed patients, and the marketing one (its tag ORs the two).
        CustomSMS = General,
        MarketingSMS = MarketingInformation,
        // 055's SchedulerUI (the booking menu's SMS and reminders, the moved booking's messages) names the types after
        // another version: the appointment reminder, the payment message, a message of no particular type, the
        // confirmation and the patient's reminder are the types above; extra appointment information, the care
        // contact, its reminder and the rebooking reminder stand in no other file: new, the next numbers.
        AppReminder = Reminder1,
        AppInvoiceReminder = PaymentInfo,
        NoPreference = General,
        BookingConfirmationBySMS = BookingConfirmation,
        PatientReminder = Reminder1,
        AppointmentExtraInfo = 21,
        CareContact = 22,
        CareContactReminder = 23,
        RebookingReminder = 24
    }

    [Serializable]
    public enum SMS_UseOf
    {
        No = 0,
        Yes = 1
    }
}
