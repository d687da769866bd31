/*
 * Audit event codes with explicit integer values grouped in ranges; two members share the values
 * of earlier members.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    public enum AuditEventType
    {
        /// <summary>
        /// Explicit values keep each code fixed whatever the member order.
        /// </summary>
        InsertSMS = 4400,
        UpdateSMS = 4410,
        DeleteSMS = 4420,
        InsertBookingFromWeb = 4520,
        UpdateBookingFromWeb = 4521,
        DeleteBookingFromWeb = 4522,
        ExportInvoice = 5010,
        ConsentToInsuranceRegistration = 4111,
        JournalAccessApproved = 4112,
        JournalAccessRevoked = 4113,
        /// <summary>
        /// Names the consent lookup (EventID IN (4111, 4112, 4113)) uses for the consent codes.
        /// </summary>
        JournalAccessDenied = JournalAccessRevoked,
        /// <summary>
        /// Shares the value 4111 with ConsentToInsuranceRegistration, so the two compare equal and
        /// Enum.ToString may print either name.
        /// </summary>
        BookingAccessApproved = ConsentToInsuranceRegistration,
        AccessPatientHealthDeclaration = 2020,
        NewHealthDeclaration = 2021,
        UpdateHealthDeclaration = 2022,
        DeleteHealthDeclaration = 2023
    }
}
