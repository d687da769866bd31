// Types of the appointment book, named by their callers.
using System;

namespace OPUS.UI.Scheduler
{
    // The settings holders (SettingHandler and its CallingSettings) name this interface; no caller reads a member of it.
    public interface ISettings
    {
    }

    // A recall's ways of notice, as flags (RecallData ORs and tests them against RecallSetting.NotifyType).
    // Values: the same bits as DeliveryMessageType (frmPrintRecallCard reads RecallSetting.NotifyType as one).
    [Flags]
    public enum NotifiType
    {
        PrintedCard = 1,
        Mail = 2,
        SMS = 4
    }
}

namespace OPUS.UI.Scheduler
{
    // The kind of a preblock (Preblock.PreblockType, a tinyint). The first eight in the order that
    // UIScheduler.CloneAndConvert and PreblockToolTipHelper list them in their switches; the values are new: no SQL or
    // seed data names them.
    public enum ePreblockType : byte
    {
        None = 0,
        Standard = 1,
        Administration = 2,
        Price = 3,
        Treatment = 4,
        Patient = 5,
        Recall = 6,
        Internet = 7,
        // The names 006's free-time search (frmSearchFreeWorkPeriods.RemovePreBlocks/JoinPreBlockAndFreeTimes) reads, joined
        // by what each does there and in UIScheduler.WaitingListAndPreblock's preblock check: the age-group preblock is Patient, the one that
        // lets only recall bookings through is Recall, the booking-category preblock is Treatment (its category list).
        PatientHealthGroup = Patient,
        Situation = Recall,
        BookingCategory = Treatment,
        // Handled there like BookingCategory (Skill always takes the time): kinds of their own; the values are new.
        Skill = 8,
        HealthGroups = 9
    }
}

namespace OPUS.Data.Scheduler
{
    // The age groups a preblock is narrowed to or widened by (Preblock.PatientHealthGroup/-None): bits, as
    // UIScheduler.SearchOneEmployee's IsAge tests them (a power of two each). The values are new: no SQL or seed data
    // names them.
    [Flags]
    public enum ePatientHealthGroup
    {
        None = 0,
        ChildSlotAge = 1,
        ChildAge = 2,
        YoungAdult = 4,
        OldAge = 8,
        // 006's free-time search names the same age bands (up to 2, 3-19, 20-64, 65 and up) Baby, Child, Adult, Senior.
        Baby = ChildSlotAge,
        Child = ChildAge,
        Adult = YoungAdult,
        Senior = OldAge
    }
}

namespace OPUS.UI.Scheduler
{
    // What an unavailable booking category blocks (Booking row's ValidFor, read by UIScheduler.FreeTimeSearch's free-time
    // check): the employee or the resource; the same numbers as Booking.TValidFor.
    public enum primOption : short
    {
        employee = 0,
        resource = 1
    }

    // A booking's history entry (BookingHistory.BookingHistoryType): the same numbers as 022's eBookingStatus
    // states of the same meaning (Absentee 2, Cancelled 3, MovedPatient 4, MovedClinic 5, MovedQS 6,
    // DeletedBySchedular 7 for a cancel by the clinic); Unknown 0 is new.
    public enum eBookingHistoryType
    {
        Unknown = 0,
        Absentee = 2,
        CanceledPatient = 3,
        MovedPatient = 4,
        MovedClinic = 5,
        MovedQuickCallSystem = 6,
        CanceledClinic = 7,
        // UIScheduler.SetToWaitingList's names (as BookingHistoryType): the move to the quick-call list; the move to
        // the TimeWatch list (022 eWatchList.TimeWatch, new) has no number elsewhere: new, after eBookingStatus's numbers.
        MovedToQuickRecall = MovedQuickCallSystem,
        MovedToTimeWatch = 12 // new
    }

    // A resource's type (Resource.ResourceType) as frmBooking compares it: its other pieces test the same
    // conditions as "ResourceType < 2" and "ResourceType > 1", so the treatment room is 1 and the assistant
    // room 2. New: no other code names them.
    public enum ResourceType
    {
        TreatmentRoom = 1,
        AssistantRoom = 2
    }

    // The planner's colouring of bookings (Planner.Colour; SchedulerUI.DragAndPlanner shows the stored value 5 as the
    // default). The values are new: no SQL or seed data names them.
    public enum eColorToDisplay
    {
        ctdDefault = 0,
        ctdPride = 1,
        ctdOwner = 2,
        ctdPatient = 3,
        ctdMoney = 4
    }
}

namespace OPUS.UI.Scheduler
{
    // The booking search's day steps, passed as the search direction (UIScheduler.SearchOneEmployee reads 0 as backward and 1 as
    // forward): frmSearchBooking's previous-day button passes Day, its next-day button NextDay.
    public enum eSearch : byte
    {
        Day = 0,
        NextDay = 1
    }
}

namespace OPUS.Main
{
    // How a booking's notice is delivered, as flags (Booking.DeliveryMessageType, RecallSetting.NotifyType); in
    // namespace OPUS.Main, where the recall settings form names it (OPUS.Main.DeliveryMessageType).
    // 022's BookingFetcher leaves out "DeliveryMessageType != 7" (card, e-mail and SMS together), and 070's
    // update 1519 sets DeliveryMessageType = Called (1) for bookings called by card: CallingCard 1, Email 2,
    // Sms 4, their sum 7. The other values are new.
    [Flags]
    public enum DeliveryMessageType : short
    {
        NotSet = 0,
        CallingCard = 1,
        Email = 2,
        Sms = 4,
        SMSSystemPrinterEmail = CallingCard | Email | Sms,
        // The recall settings window's SMS box reads and sets the SMS flag under this name.
        HL7 = Sms,
        // The recall card batch's NotificationType (frmPrintRecallCard's getNotificationType/setElements): the ways
        // used when the first fails. 070's update 1531 marks the card delivered for batches with bit 8 set: the card
        // second (FallBack1); SMS second, e-mail third, card third take the next bits (new).
        FallBack1 = 8,
        FallBack2 = 16,
        FallBack3 = 32,
        FallBack4 = 64,
        // SchedulerUI's moved-booking notices spell the SMS flag this way.
        SMS = Sms,
        // SchedulerUI.GetDeliveryTypeDescription reads another version's states of each way (being printed/sent,
        // done, the print verified); no SQL sets them: new, the next bits.
        PrintInProcess = 128,
        PrintComplete = 256,
        PrintVerfied = 512,
        Email_In_Process = 1024,
        Email_Complete = 2048,
        SMS_In_Process = 4096,
        SMS_Complete = 8192
    }
}

namespace OPUS.UI.Scheduler
{
    // The days of the week as flags: a planner's ShowWeekDay (smallint) is a mask of them, and SchedulerUI shows only
    // the days whose flag is set (None: every day). The bits run from Monday; no SQL or form gives them: new.
    [Flags]
    public enum OpusWeekDay : short
    {
        None = 0,
        Monday = 1,
        Tuesday = 2,
        Wednesday = 4,
        Thursday = 8,
        Friday = 16,
        Saturday = 32,
        Sunday = 64
    }
}

namespace OPUS.UI.Scheduler
{
    // Whether the clinic reached the patient about a missed booking: the CodeX of the booking's Journal row with
    // Kode 3100 (070's waiting-list SQL reads it as AbsentCodeX), shown by frmWatchList in its PhoneContact column.
    // No other code names the values (nor writes them): new.
    public enum CancelAbsentType
    {
        ContactReached = 1,
        ContactNotReached = 2
    }
}

namespace OPUS.UI.Scheduler
{
    // What a batch screen (frmGetBatchBookings) lists: frmPrintRecallCard and UIScheduler open it for the recall card
    // print batches. No other code names a value: new.
    public enum BatchObjectType
    {
        BatchPrint = 1
    }
}

namespace OPUS.UI.Scheduler
{
    // The code of a booking (Booking.BookingCode, 070's Booking.BookingCode int). UIScheduler.DeleteBooking audits the
    // permanent deletion of a temporary patient's booking whose code lies in the ranges OPEN..COOP or HMO2..CARIOUS;
    // the booking form writes 0 (no code). No other code names the values: new, in the order of those ranges.
    public enum eBookingCode
    {
        BOOKING_CODE_OPEN = 1,
        BOOKING_CODE_COOP = 2,
        BOOKING_CODE_HMO2 = 3,
        BOOKING_CODE_CARIOUS = 4
    }
    // Whom a preblock holds back (the Preblock row's ValidFor, read by UIScheduler.CheckPreblock): 1 only resources (CreatePreblock
    // puts a ValidFor 1 model on resources only), 2 the personal book (the book's load shows those in the Personal column);
    // the preblock for all resources is the third value the booking categories' ValidFor takes: 3.
    public enum ePreblockValidFor : short
    {
        OnlyResources = 1,
        AllResources = 3
    }

    // The settings group SchedulerUI.NewPreblock reads the preblock division from: the planner's group (070 seeds it as 3000).
    public enum eFeatures
    {
        DayCard = OPUS.Main.SettingGroup.Scheduler
    }

    // The employee's preblock division settings that NewPreblock reads: 070 seeds them in group 3000 as 44 ("If pre block
    // standard minutes are being used.") and 45 ("Minutes for a standard preblock"), 022's WebBookingUsePreBlockDefaultLength
    // and WebBookingPreBlockDefaultLength.
    public enum Settings : byte
    {
        PreblockAutoDivision = (byte)OPUS.Main.PlannerSettings.WebBookingUsePreBlockDefaultLength,
        DurationSplitPreblock = (byte)OPUS.Main.PlannerSettings.WebBookingPreBlockDefaultLength
    }
}

namespace OPUS.UI.Scheduler
{
    // SchedulerUI.ToolBar_ButtonClick's print button: what the printout covers; the one target it names is the employee's
    // shown days.
    public enum PrintTarget
    {
        Employee
    }
}

namespace OPUS.UI.Scheduler
{
    // The report text types (rptTekster.Type) frmAppointments reads for its appointment cards: the card texts its sibling
    // frmBooking reads for the same card (type 101), for one booking and for the patient's list of bookings alike.
    public enum eReportTextType
    {
        MiniAppmt = 101,
        MiniAppmt_RRR = MiniAppmt
    }
}
