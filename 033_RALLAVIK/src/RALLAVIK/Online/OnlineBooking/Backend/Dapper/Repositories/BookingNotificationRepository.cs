/*
 * Loads and saves booking notifications through an ORM context. Plain CRUD calls go straight to
 * generic context methods, while the two reads that need related data use hand-written SQL with
 * Dapper multi-mapping. Each flat result row is cut at the splitOn column names into a
 * notification, optionally its booking, the clinic with its address, contact and invoicing parts,
 * the clinician and the patient. A mapping lambda then nests these parts into one
 * BookingNotification graph. One query filters by a clinic API permission; the other selects a
 * single notification by id.
 */
using Dapper;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Orm;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    using OnlineBooking.Backend.Entities.Orm;

    public class BookingNotificationRepository : ORMRepositoryBase<BookingNotification, int>, IBookingNotificationRepository
    {
        public BookingNotificationRepository(IORMDbContext context) : base(context)
        {
        }

        public override IEnumerable<BookingNotification> GetAll()
        {
            return _context.GetAll<BookingNotification>();
        }

        public override IEnumerable<BookingNotification> Get(System.Linq.Expressions.Expression<System.Func<BookingNotification, bool>> predicate)
        {
            return _context.Select<BookingNotification, int>(predicate, true);
        }

        public IEnumerable<BookingNotification> GetWhereIdIn(IEnumerable<int> ids)
        {
            return _context.GetManyByIds<BookingNotification, int>(ids);
        }

        /// <summary>
        /// Returns notifications whose clinic has a granted BusinessAPIPermission row for the given
        /// permission, with booking, clinic, clinician and patient attached. Inner joins drop any
        /// notification whose clinic, clinician or patient row is missing. The booking and booking
        /// model are left-joined, so notifications without a resolvable original booking still
        /// appear.
        /// </summary>
        public IEnumerable<BookingNotification> GetNotificationsWhereClinicHasConsentedTo(ClinicApiPermissionType permissionType)
        {
            // Column order is a contract with the splitOn list below. Each segment starts at its
            // named column, so moving or adding a column between the section markers shifts fields
            // into the wrong object. BN.OriginalBooking_Id is selected a second time as Id so that
            // it can start the Booking segment.
            const string notificationsSql = @"
SELECT 
    -- Booking notification
    BN.Id,
    BN.ChangedDate,
    BN.OriginalBooking_Id as OriginalBookingId,
    BN.Description,
    BN.Business_Id as ClinicId,
    BN.Employee_Id as ClinicianId,
    BN.Patient_Id as PatientId,
    BN.ChangeType,
    BN.ProcessedDate,
    BN.LastError,
    BN.StartDate,
    BN.EndDate,
    BN.BookingCategory_Id as BookingCategoryId,
    BN.CancellationReason,

    -- Booking
	BN.OriginalBooking_Id as Id,
	BM.UseInCancelInWeb as AllowsCancel,
	BM.BookingModelID as BookingModelId,

    -- Clinic
    B.ActorID as Id,
    B.CompanyName as Name,
    B.ClinicNo as ClinicNumber,
    B.Profession,
    B.EmailExtranet,

    B.Address1,
    B.Address2,
    B.Postalcode,
    B.City,

    B.Home as HomePhone,
    B.Work as WorkPhone,
    B.Mobile as MobilePhone,
    B.Email,

    B.OrgNo as OrganizationNumber,

    -- Clinician
    E.ActorID as Id,
    E.DisplayedName,
    E.FirstName,
    E.LastName,
    E.Title,
    E.Active,

    -- Patient
    P.ActorID as Id,
    P.FirstName,
    P.LastName,
    P.DisplayedName,
    P.DisplayedPersonalNo as PersonalIdentification,
    P.BirthDate

FROM BookingNotification BN
LEFT JOIN BaseBookingObject BBO ON BBO.BaseBookingID = BN.OriginalBooking_Id 
LEFT JOIN BookingModel BM ON BM.BookingModelID = BBO.BookingModel_ID
JOIN Business B ON B.ActorID = BN.Business_Id
JOIN Employee E ON E.ActorID = BN.Employee_Id
JOIN Patient P ON P.ActorID = BN.Patient_Id
JOIN BusinessAPIPermission BAP ON BAP.Actor_Id = BN.Business_Id

WHERE BAP.Permission = @permissionType
    AND BAP.IsGranted = 1";

            // The enum is sent as its ToString text, so BAP.Permission is compared with the
            // member's name, not its numeric value.
            using (var notifications = _context.QueryMultiple(notificationsSql, new
            {
                permissionType = permissionType.ToString(),
            }))
            {
                // There are eight types for the eight segments produced by seven split names. A
                // type's position here is its index in objects[] inside the mapper.
                var types = new[]
                {
                    typeof(BookingNotification),
                    typeof(Booking),
                    typeof(ClinicV2),
                    typeof(Address),
                    typeof(ContactInfo),
                    typeof(InvoicingInfo),
                    typeof(ClinicianV2),
                    typeof(Patient)
                };

                // Segments per row: the columns up to CancellationReason form BookingNotification.
                // The second Id (OriginalBooking_Id) through BookingModelId form Booking.
                // B.ActorID through EmailExtranet form ClinicV2, Address1 through City form
                // Address, HomePhone through Email form ContactInfo, and OrganizationNumber forms
                // InvoicingInfo. E's Id starts ClinicianV2 and P's Id starts Patient. The true
                // flag buffers all rows, so the list is complete before the using block disposes
                // the reader.
                return notifications.Read<BookingNotification>(types, objects =>
                {
                    var bookingNotification = objects[0] as BookingNotification;
                    var booking = objects[1] as Booking;
                    var clinic = objects[2] as ClinicV2;
                    var address = objects[3] as Address;
                    var contactInfo = objects[4] as ContactInfo;
                    var invoicingInfo = objects[5] as InvoicingInfo;
                    var clinician = objects[6] as ClinicianV2;
                    var patient = objects[7] as Patient;

                    // Booking comes back null when OriginalBooking_Id, the first column of its
                    // segment, is NULL, because Dapper yields null for such a segment.
                    bookingNotification.Booking = booking;
                    // Parts are attached only when Dapper produced them. A null segment leaves
                    // whatever ClinicV2 already holds for that property.
                    if (contactInfo != null)
                    {
                        clinic.ContactInformation = contactInfo;
                    }

                    // Address lives inside ContactInformation, so this step relies on
                    // ContactInformation being set, either by the step above or by ClinicV2
                    // itself.
                    if (address != null)
                    {
                        clinic.ContactInformation.Address = address;
                    }

                    if (invoicingInfo != null)
                    {
                        clinic.InvoicingInfo = invoicingInfo;
                    }

                    bookingNotification.Clinic = clinic;
                    bookingNotification.Clinician = clinician;
                    bookingNotification.Patient = patient;

                    return bookingNotification;
                },
                "Id,Id,Address1,HomePhone,OrganizationNumber,Id,Id",
                true);
            }
        }

        /// <summary>
        /// Returns the notification with the given id, with clinic, clinician and patient attached
        /// but no Booking, or null when no row matches. The join to BusinessAPIPermission has no
        /// condition on the permission. A notification therefore appears only if its clinic has at
        /// least one permission row, and it repeats once per such row; FirstOrDefault keeps the
        /// first.
        /// </summary>
        public override BookingNotification FindById(int id)
        {
            const string notificationSql = @"
SELECT 
    -- Booking notification
    BN.Id,
    BN.ChangedDate,
    BN.OriginalBooking_Id as OriginalBookingId,
    BN.Description,
    BN.Business_Id as ClinicId,
    BN.Employee_Id as ClinicianId,
    BN.Patient_Id as PatientId,
    BN.ChangeType,
    BN.ProcessedDate,
    BN.LastError,
    BN.StartDate,
    BN.EndDate,
    BN.BookingCategory_Id as BookingCategoryId,
    BN.CancellationReason,

    -- Clinic
    B.ActorID as Id,
    B.CompanyName as Name,
    B.ClinicNo as ClinicNumber,
    B.Profession,
    B.EmailExtranet,

    B.Address1,
    B.Address2,
    B.Postalcode,
    B.City,

    B.Home as HomePhone,
    B.Work as WorkPhone,
    B.Mobile as MobilePhone,
    B.Email,

    B.OrgNo as OrganizationNumber,

    -- Clinician
    E.ActorID as Id,
    E.DisplayedName,
    E.FirstName,
    E.LastName,
    E.Title,
    E.Active,

    -- Patient
    P.ActorID as Id,
    P.FirstName,
    P.LastName,
    P.DisplayedName,
    P.DisplayedPersonalNo as PersonalIdentification,
    P.BirthDate

FROM BookingNotification BN

JOIN Business B ON B.ActorID = BN.Business_Id
JOIN Employee E ON E.ActorID = BN.Employee_Id
JOIN Patient P ON P.ActorID = BN.Patient_Id
JOIN BusinessAPIPermission BAP ON BAP.Actor_Id = BN.Business_Id

WHERE BN.Id = @id";

            using (var notification = _context
                .QueryMultiple(notificationSql, new
                {
                    id = id
                }))
            {
                // Six split names give seven segments: the same layout as the consent query minus
                // the Booking segment. Here the first split name, Id, matches B.ActorID.
                return
                notification.Read<
                    BookingNotification,
                    ClinicV2,
                    Address,
                    ContactInfo,
                    InvoicingInfo,
                    ClinicianV2,
                    Patient,
                    BookingNotification>(
                    (bookingNotification, clinic, address, contactInfo, invoicingInfo, clinician, patient) =>
                    {
                        if(contactInfo != null)
                        {
                            clinic.ContactInformation = contactInfo;
                        }

                        if(address != null)
                        {
                            clinic.ContactInformation.Address = address;
                        }

                        if(invoicingInfo != null)
                        {
                            clinic.InvoicingInfo = invoicingInfo;
                        }

                        bookingNotification.Clinic = clinic;
                        bookingNotification.Clinician = clinician;
                        bookingNotification.Patient = patient;

                        return bookingNotification;
                    },
                    "Id,Address1,HomePhone,OrganizationNumber,Id,Id",
                    true)
                .FirstOrDefault();
            }
        }

        public override int Add(BookingNotification entity)
        {
            return _context.Insert<BookingNotification, int>(entity);
        }

        public override void Update(BookingNotification entity)
        {
            _context.Update<BookingNotification>(entity);
        }

        /// <summary>
        /// The batch forms hand the whole sequence to a single context call rather than looping
        /// over Update or Delete.
        /// </summary>
        public override void UpdateMany(IEnumerable<BookingNotification> entitiesToUpdate)
        {
            _context.UpdateMany<BookingNotification>(entitiesToUpdate);
        }

        public override void Delete(BookingNotification entity)
        {
            _context.Delete<BookingNotification>(entity);
        }

        public override void DeleteMany(IEnumerable<BookingNotification> entitiesToDelete)
        {
            _context.DeleteMany<BookingNotification, int>(entitiesToDelete);
        }
    }
}
