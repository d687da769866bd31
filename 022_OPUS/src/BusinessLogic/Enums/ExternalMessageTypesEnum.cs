// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum ExternalMessageTypesEnum
    {
        APPREC_HELFO = 1,
        APPREC = 2,
        Remittance_KI = 3,
        REMITTANCE_LETTER_TO_PATIENT = 4,
        REMITTANCE_ACK = 5,
        REMITTANCE_KITH = 6,
        REMITTANCE_RESPONSE = 7,
        TREATMENT_REQUEST = 8,
        DIALOGUE_GENERAL = 9,
        TIMEBOOKING = 10,
        DIALOGUE_QUESTION = 11,
        DIALOGUE_RESPONSE = 12,
        DIALOGUE_UPDATE = 13,
        DIALOGUE_NOTE = 14,
        EGENANDELSVAR = 15,
        TIMESLOT_EXPORT = 16,
        TIMESLOT_EXPORT_RECEIPT = 17,
        TIMEREQUEST = 18,
        RemittanceResponse_KI = 19,
        RemittanceResponse_KITH = 20,
        TIMEBOOKING_RESPONSE = 21,
        TIMEBOOKING_CANCELLATION = 22,
        Recall = 23,
        Reminder = 24,
        DocumentationAid = 25,
        Unknown = 26,

        // The names the message service (028) routes and tests by (TargetSystemController, MessageService.TestTransferMessage);
        // values of their own, so that each name keeps its own text where the type is stored by name.
        Remittance = 27,                // KITH referral (henvisning) received
        RemittanceResponse = 28,        // KITH discharge report (epikrise) answering a referral
        XmlApprec = 29,                 // KITH application receipt (AppRec)
        Egenandelsforsresponse = 30,    // HELFO answer to a patient's co-payment query (EgenandelSvar)
        Oppgjoersdialog = 31,           // HELFO settlement dialogue
        Varselhendelse = 32,            // notice: event
        Varselbestilling = 33,          // notice: order
        Varselrespons = 34,             // notice: response
        Status = 35,                    // status message
        CallDentistRequest = 36,        // referral to the dentist (test message: a henvisning)
        TreatmentObjectiveMessage = 37, // discharge report to the dentist (test message: an epikrise)
        TreatmentAccountResponse = 38,  // AppRec approving a treatment account (settlement)
        TreatmentAccountError = 39,     // AppRec with an error in a treatment account
        TreatmentRequestAccepted = 40,
        TreatmentRequestDeclined = 41,
        TreatmentAccountRequest = 42,   // treatment account sent from the program
        TreatmentRequest = 43,          // referral sent from the program
        TreatmentObjective = 44,        // discharge report sent from the program
        // The dialogue types 006's frmDialogue offers beside question, update and note (a prescription change, a question
        // about a prescription); stored by name, the next free values
        PrescriptionChange = 45,
        QuestionRegardingPrescription = 46,
        // 007's Service prints these through HelfoReports.PrintHenvEpi (a Norwegian consultation, specialist service or
        // cooperation report; a Swedish Galbemex notification or invoice); no SQL gives them a value: the next free ones
        Consultation = 47,
        SpecialistServiceReport = 48,
        CooperationReport = 49,
        GalbemexNotification = 50,
        GalbemexInvoice = 51,
        // 006's message centre (frmMessageCentral.MessageActions, another version's names): a requested referral and its response, a
        // dialogue sent and received, the time request applied, therapy time, treatment cancelled and booking messages;
        // no SQL gives them a value: the next free ones. Its DialogueUpdate/DialogueNote/TimeBooking/TimeRequest are
        // DIALOGUE_UPDATE/DIALOGUE_NOTE/TIMEBOOKING/TIMEREQUEST (the type is stored by name, so no second name is given)
        RequestRemittance = 52,
        RequestRemittanceResponse = 53,
        DialogueSend = 54,
        DialogueReceive = 55,
        TimerequestApplied = 56,
        TherapyTime = 57,
        TreatmentCanceled = 58,
        booking = 59
    }
}
