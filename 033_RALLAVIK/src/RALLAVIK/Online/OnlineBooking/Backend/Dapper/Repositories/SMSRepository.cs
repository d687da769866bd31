/*
 * Stores, lists and deletes SMS rows tied to bookings through lnkBookingSMS, and stamps each new
 * row with an encrypted value computed from its own database checksum. Add runs the insert, which
 * also writes the booking link and returns the new ID. EncryptSMS then reads the CHECKSUM of that
 * row, encrypts it and writes the bytes back to RallavikChrypto. The list, group and delete
 * operations all select by patient and Status = 1 through the booking link, so an SMS without a
 * link row is outside their reach.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Crypto;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public sealed class SMSRepository : RepositoryBase<BookingSms, int>, ISMSRepository
    {
        /// <summary>
        /// Because of the inner join to lnkBookingSMS, an SMS linked to several bookings appears
        /// once per link, each time with its own BookingId.
        /// </summary>
        private const string GetSMSListQuery =
            @"
            SELECT
                SMSID as Id,
                Employee_ID as EmployeeId, 
                Business_ID as ClinicId, 
                Customer_ID as PatientId, 
                User_ID as UserId, 
                SMS_SupplierId as SmsSupplierId, 
                SMSText_ID as SmsTextId, 
                [Type] as Type,
                RequiresReply as RequiresReply,
                Created as Created, 
                Scheduled as Scheduled, 
                Expire as Expire, 
                Sent as Sent, 
                Received as Received, 
                [Status] as Status, 
                Receiver as Receiver, 
                Sender as Sender, 
                [Message] as Message, 
                ReceivedText as ReceivedText, 
                ExternalID as ExternalId,  
                InfoText as InfoText, 
                MessageLabel as MessageLabel, 
                MessageText as MessageText, 
                RallavikChrypto as RallavikChrypto, 
                DeliveryStatus as DeliveryStatus, 
                DeletedBooking as DeletedBooking,
                lnkBookingSMS.Booking_ID AS BookingId
            FROM SMS JOIN lnkBookingSMS on SMS_ID = SMSID
            WHERE Customer_ID = @PatientId AND Status = 1;";

        private const string UpdateRallavikChryptoForSms =
            @"
            UPDATE SMS
            SET 
                RallavikChrypto = @Encrypted WHERE SMSID = @Id
            ";

        /// <summary>
        /// The checksum covers the message content and timing columns but not RallavikChrypto, so
        /// writing that column afterwards leaves the checksum unchanged. Returns no row when the ID
        /// does not exist.
        /// </summary>
        private const string GetChecksumForSms =
            @"
            SELECT CHECKSUM
                (Type, 
                RequiresReply, 
                Created, 
                Scheduled, 
                Expire, 
                Sent, 
                Received, 
                Status, 
                Receiver, 
                Sender, 
                Message,
                ReceivedText,  
                ExternalID, 
                InfoText, 
                MessageLabel, 
                MessageText) 
            as result 
            FROM 
                SMS 
            WHERE 
                SMSID = @Id;";

        /// <summary>
        /// Runs as one batch: SCOPE_IDENTITY captures the new SMS ID within this scope, and that ID
        /// is used for the link row and returned as the single result.
        /// </summary>
        private const string insertSmsQuery =
        @"DECLARE @newSmsId int;
INSERT INTO SMS 
    (Employee_ID, 
    Business_ID, 
    Customer_ID, 
    [User_ID], 
    SMS_SupplierId, 
    SMSText_ID, 
    [Type], 
    RequiresReply, 
    Created, 
    Scheduled, 
    Expire, 
    [Sent], 
    Received, 
    [Status], 
    Receiver, 
    Sender, 
    [Message], 
    ReceivedText, 
    ExternalID, 
    InfoText, 
    MessageLabel, 
    MessageText, 
    RallavikChrypto, 
    DeliveryStatus, 
    DeletedBooking) 
VALUES 
    (@EmployeeId, 
    @ClinicId, 
    @PatientId, 
    @UserId, 
    @SmsSupplierId, 
    @SmsTextId, 
    @Type, 
    @RequiresReply, 
    @Created, 
    @Scheduled, 
    @Expire, 
    @Sent, 
    @Received, 
    @Status, 
    @Receiver, 
    @Sender, 
    @Message, 
    @ReceivedText, 
    @ExternalId, 
    @InfoText, 
    @MessageLabel, 
    @MessageText, 
    @RallavikChrypto, 
    @DeliveryStatus, 
    @DeletedBooking);
SET @newSmsId = SCOPE_IDENTITY();
INSERT INTO lnkBookingSMS (Booking_ID, SMS_ID) 
VALUES (@BookingId, @newSmsId)
SELECT @newSmsId;";
        /// <summary>
        /// The IDs are captured in a table variable first because the selection needs the link
        /// join. If the link rows were deleted first without this, the second delete would find
        /// nothing to remove.
        /// </summary>
        private const string DeleteBookingSmsCommand =
        @"DECLARE  @smsToRemove TABLE(id int)
INSERT INTO @smsToRemove
SELECT SMSID from SMS join lnkBookingSMS on SMS_ID = SMSID
WHERE Customer_ID = @PatientId AND Status =1 
DELETE FROM lnkBookingSMS WHERE SMS_ID in (SELECT* from @smsToRemove)
DELETE FROM SMS WHERE SMSID in (SELECT* from @smsToRemove)";
        /// <summary>
        /// Yields one row per distinct combination of type, status, booking and the clinic's SMS
        /// settings. An SMS whose clinic has no SMSSettings row is left out by the join.
        /// </summary>
        private const string SelectSmsGroupQuery =
        @"SELECT type AS SmsType, status, Booking_ID AS BookingID, ss.UseSMS, ss.HandleSMSReminder AS SmsReminderHandlingMode, ss.SMSGuardian1 AS SendToGuardian1, ss.SMSGuardian2 AS SendToGuardian2 
FROM SMS 
	JOIN lnkBookingSMS ON SMS_ID = SMSID 
	JOIN SMSSettings ss ON ss.Business_ID = sms.Business_ID 
WHERE Customer_ID = @PatientId AND Status = 1 
GROUP BY Type, Status , Booking_ID, ss.UseSMS, ss.HandleSMSReminder, ss.SMSGuardian1, ss.SMSGuardian2";
        public SMSRepository(IDbContext context) : base(context)
        {
        }

        public IEnumerable<BookingSms> GetSMSList(int patientId)
        {
            return _context.Query<BookingSms>(GetSMSListQuery, new { PatientId = patientId });
        }

        private Country GetCountry(string culture)
        {
            switch (culture.Substring(3).ToLower())
            {
                case "fi":
                    return Country.Finland;
                case "no":
                    return Country.Norway;
                default:
                    return Country.Sweden;
            }
        }

        /// <summary>
        /// A missing SMS gives an empty result, FirstOrDefault turns that into null, and the method
        /// then throws NotFoundException instead of returning a number.
        /// </summary>
        private int GetCheckSum(int smsId)
        {
            int? checkSum = _context.Query<int?>(
                GetChecksumForSms,
                new { Id = smsId })
                .FirstOrDefault();

            if (!checkSum.HasValue)
            {
                throw new NotFoundException("The requested SMS was not found.");
            }

            return checkSum.Value;
        }

        private void UpdateRallavikChrypto(int id, byte[] encrypted)
        {
            _context.Execute(
                UpdateRallavikChryptoForSms,
                new
                {
                    Id = id,
                    Encrypted = encrypted
                });

        }

        /// <summary>
        /// Must run after the row exists, because the checksum is read from the stored row. The
        /// encrypted string is turned into bytes with Encoding.Default before it is stored.
        /// </summary>
        private void EncryptSMS(int id)
        {
            string chryptoString = "RALLAVIKChrypto";
            int checkSum = GetCheckSum(id);
            string encrypted = Blowfish.Encrypt(chryptoString, checkSum.ToString());
            UpdateRallavikChrypto(id, System.Text.Encoding.Default.GetBytes(encrypted));
        }

        public override void Add(BookingSms entity)
        {
            // The insert takes its parameters from the entity's properties, including BookingId
            // for the link row. If no ID comes back, FirstOrDefault gives 0 and GetCheckSum then
            // throws NotFoundException.
            int id = _context.Query<int>(insertSmsQuery, entity).FirstOrDefault();
            EncryptSMS(id);
        }

        public IEnumerable<BookingSmsGroup> GetScheduledGroups(int patientId)
        {
            var parameters = new { PatientId = patientId };
            return _context.Query<BookingSmsGroup>(SelectSmsGroupQuery, parameters);
        }

        public void DeleteUnsentBookingSmss(int patientId)
        {
            _context.Execute(DeleteBookingSmsCommand, new { PatientId = patientId });
        }
    }
}
