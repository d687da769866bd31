/*
 * A Quartz job that sends pending booking notifications to HelseNorge and then removes them or
 * records the error. Execute reads a connection string, a database id and a client from the job's
 * data map. It fetches notifications for clinics that granted online booking consent and sets each
 * one's web-cancellation flag from the cached flexibility settings before sending it. A
 * notification is deleted when the send succeeds or when the patient is reported as not digitally
 * active; any other failure stores the error text on it and saves it.
 */
using System;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;
using System.Threading.Tasks;
using Quartz;
using Hl7.Fhir.Rest;
using Rallavik.Online.Infrastructure.Logging;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Service
{
    public class HelseNorgeSyncJob : IJob
    {
        /// <summary>
        /// The scheduler must store values under these keys with the exact types that Execute casts
        /// to; a wrong type throws InvalidCastException before any notification is read.
        /// </summary>
        public static class JobDataMapConstants
        {
            public const string DatabaseConnectionStringKeyName = "DatabaseConnectionString";
            public const string DatabaseIdKeyName = "DatabaseId";
            public const string HelseNorgeClientKeyName = "HelseNorgeClient";
        }

        private HelseNorgeBookingNotificationService _helseNorgeBookingNotificationService;
        private readonly ILog _logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        public async Task Execute(IJobExecutionContext context)
        {
            var jobDataMap = context.JobDetail.JobDataMap;
            var dataBaseConnectionString = (BELSAVEL.DesktopApplication.ConnectionString)jobDataMap[JobDataMapConstants.DatabaseConnectionStringKeyName];
            var databaseId = (Guid)jobDataMap[JobDataMapConstants.DatabaseIdKeyName];
            var helseNorgeClient = (HelseNorgeSynchronizeBookingsClient)jobDataMap[JobDataMapConstants.HelseNorgeClientKeyName];
            // A new service is built on each run from the client in the job data, so the field
            // holds only the current run's service.
            _helseNorgeBookingNotificationService = new HelseNorgeBookingNotificationService(helseNorgeClient);
            // Configure once - See RUN-8078
            var flexibilitySettings = CachedFlexibilitySettingsService.Instance.FlexibilitySettings;

            // Get all un-synchronized booking notifications
            var bookingNotificationService = new BookingNotificationService(dataBaseConnectionString);
            // Only notifications of clinics with OnlineBooking consent are returned; an empty
            // result ends the run without any call to HelseNorge.
            var bookingNotifications = bookingNotificationService.GetNotificationsToSynchronizeWhereClinicHasGrantedConsent(Enums.ClinicApiPermissionType.OnlineBooking);
            foreach (var bookingNotification in bookingNotifications)
            {
                // The try covers a single notification, so a failure is recorded on that one and
                // the loop goes on with the next.
                try
                {
                    _logger.Debug("Synchronizing booking notification to HelseNorge: " + bookingNotification, "Execute");
                    // Set CanBeCancelledInWeb for the booking notification
                    bool IsChangeBookingClosed() =>
                        DateTime.Now.AddHours(flexibilitySettings.HourBeforModifyBookingClosing) > bookingNotification.StartDate;

                    // A booking without a booking model uses the global AllowAllCancel setting;
                    // otherwise the booking's own AllowsCancel decides.
                    bool AllowedBookingTypeToCancel()
                    {
                        if (bookingNotification.Booking.BookingModelId == null)
                            return flexibilitySettings.AllowAllCancel;
                        return bookingNotification.Booking.AllowsCancel;
                    }
                    
                    // All three conditions must hold. Example: with a 24-hour window, now at 10:00
                    // and a start at 09:00 the next day, now plus 24 hours is 10:00 on the start
                    // day, which is after the start, so changes are closed and the flag is false.
                    bookingNotification.CanBeCancelledInWeb = 
                        flexibilitySettings.CancelBookingsEnabled 
                        && !IsChangeBookingClosed() 
                        && AllowedBookingTypeToCancel();

                    await _helseNorgeBookingNotificationService.SynchronizeBookingAsync(bookingNotification, databaseId);
                    // Deletion happens only after the send returns; if the send throws, the
                    // notification stays and gets LastError instead.
                    bookingNotificationService.DeleteBookingNotification(bookingNotification);
                    _logger.Debug($"Booking notification {bookingNotification.Id} synchronization successfull.", "Execute");

                }
                catch (FhirOperationException fex)
                {
                    // Handle where patient is inactive. This will not change, so the notification should be removed.
                    var issue = fex.Outcome.Issue.FirstOrDefault(x => x.Code == Hl7.Fhir.Model.OperationOutcome.IssueType.NotFound);
                    // Only a NotFound issue whose text begins with this exact prefix counts here;
                    // any other NotFound issue takes the default path below.
                    if (issue != null
                        && issue.Details.Text.StartsWith("The patient is not digitally active"))
                    {
                        _logger.Error("Booking notification synchronization failed, removing it. Patient is inactive: " + bookingNotification, fex, "Execute");
                        bookingNotificationService.DeleteBookingNotification(bookingNotification);
                        // Skips the update below, since the notification has already been deleted.
                        continue;
                    }
                    
                    // Default, update the booking notification
                    _logger.Error("Booking notification synchronization failed: " + bookingNotification, fex, "Execute");
                    var firstIssue = fex.Outcome.Issue.FirstOrDefault();
                    // The first issue of any code supplies the stored text; when there are no
                    // issues, the exception message is used.
                    bookingNotification.LastError = firstIssue != null ? firstIssue.Details.Text : fex.Message;
                    bookingNotificationService.UpdateBookingNotification(bookingNotification);
                }                
                catch (Exception ex)
                {
                    // Also catches failures from the delete that follows a successful send, so
                    // such a notification is updated instead of removed.
                    _logger.Error("Booking notification synchronization failed: " + bookingNotification, ex, "Execute");
                    bookingNotification.LastError = ex.Message;
                    bookingNotificationService.UpdateBookingNotification(bookingNotification);
                }
            }
        }
    }
}
