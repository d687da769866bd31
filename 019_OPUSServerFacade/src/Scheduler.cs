/*
 * Exposes scheduler operations (recalls, planners, resources, bookings, booking and waiting-list
 * categories, work periods, waiting lists, preblocks, predefined booking texts and statistics) as
 * one server-side entry point. Each method delegates the call to a data-access or service object.
 * Each method builds a new fetcher, modifier, RecallService or OPUS.DataAccess.Scheduler.Facade,
 * gives it the login information held by Base, and passes back that object's result, unchanged or
 * with only a cast. The class keeps no state of its own, so calls need no particular order and
 * each one stands alone. Most reads go through the typed fetchers, while DataSet saves go through
 * the data-access Facade. A few methods catch exceptions, pass them to HandleError and return a
 * fixed fallback value; the rest let exceptions reach the caller.
 */
using System;
using System.Data;
using System.Collections;

using OPUS.Data;
using OPUS.Data.Scheduler;
using OPUS.BusinessLogic.Enums;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Scheduler;
using System.Collections.Generic;

namespace OPUS.Server.Facade
{
	/// <summary>
	/// Derives from Base, which supplies the LoginInfo property, the loginInfo field and
	/// HandleError used throughout; the class declares no fields of its own.
	/// </summary>
	public class Scheduler : Base 
	{
		/// <summary>
		/// The constructor does no setup. Each method copies whatever LoginInfo holds at the moment
		/// it runs into the delegate it creates, so set the login on the instance before calling
		/// any method.
		/// </summary>
		public Scheduler() { }

        #region Recall

        /// <summary>
        /// Update recall provider information, have been moved to another provider/ specific employee book
        /// </summary>
        /// <param name="recallID">Recall ID</param>
        /// <param name="oldBusID">Old business ID</param>
        /// <param name="oldEmpID">Old doctor/provider ID</param>
        /// <param name="newBusID">New business ID</param>
        /// <param name="newEmpID">New doctor/provider ID</param>
        public int UpdateRecallProvider(string recallID, int oldBusID, int oldEmpID, int newBusID, int newEmpID)
        {
            // A new RecallModifier is created for each call and given this instance's LoginInfo
            // before the update runs, so each call carries the current login. If the modifier
            // throws and HandleError returns, the caller gets -1 instead of an exception. Any
            // other value comes straight from the modifier, so -1 is the value to test for.
            try
            {
                OPUS.DataAccess.Scheduler.RecallModifier recallmodifier = new OPUS.DataAccess.Scheduler.RecallModifier();
                recallmodifier.LoginInfo = this.LoginInfo;

                return recallmodifier.UpdateRecallProvider(recallID, oldBusID, oldEmpID, newBusID, newEmpID);
            }

            catch (Exception ex)
            {
                HandleError(ex);
                return -1;
            }
        }

        /// <summary>
        /// Update date for next update recall (if it's stopped, next recall date = null)
        /// </summary>
        /// <param name="recallGUID">Recall GUID</param>
        /// <param name="newDate">New date (null if it's stopped)</param>
        /// <returns></returns>
        public bool UpdateNextRecall(string recallGUID, DateTime newDate)
        {
            // False is returned both when the modifier itself reports false and when an exception
            // is caught and HandleError returns. A false result therefore does not tell the caller
            // which of the two happened.
            try
            {
                OPUS.DataAccess.Scheduler.RecallModifier recallmodifier = new OPUS.DataAccess.Scheduler.RecallModifier();
                recallmodifier.LoginInfo = this.LoginInfo;

                return recallmodifier.UpdateNextRecall(recallGUID, newDate);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return false;
            }
        }

        /// <summary>
        /// Register ALL recall patients in the system, at dedicated enterprise ID
        /// </summary>
        /// <param name="notifyType">Recall notification - 1 = letter, 2 = SMS, 3 = both</param>
        /// <param name="businessId">Business Id or enterprise Id</param>
        public int UpdateRecallSettingForPatient(short notifyType, int businessId)
        {
            // On a handled exception this overload returns 0, not the -1 used by
            // UpdateRecallProvider. A result of 0 may mean either that the modifier returned 0 or
            // that an error was handled. The call goes to the modifier's plural-named
            // UpdateRecallSettingForPatients with two arguments.
            try
            {
                OPUS.DataAccess.Scheduler.RecallModifier recallmodifier = new OPUS.DataAccess.Scheduler.RecallModifier();
                recallmodifier.LoginInfo = this.LoginInfo;

                return recallmodifier.UpdateRecallSettingForPatients(notifyType, businessId);

            }

            catch (Exception ex)
            {
                HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Register ALL recall patients in the system, with selected doctor / provider
        /// </summary>
        /// <param name="notifyType">Recall notification - 1 = letter, 2 = SMS, 3 = both</param>
        /// <param name="businessId">Business ID or Enterprise ID</param>
        /// <param name="employeeId">Doctro/provider employee</param>
        public int UpdateRecallSettingForPatient(short notifyType, int businessId, int employeeId)
        {
            // Same as the two-argument overload, except that employeeId is also forwarded, which
            // selects the modifier's three-argument form. Failures are handled the same way and
            // yield 0.
            try
            {
                OPUS.DataAccess.Scheduler.RecallModifier recallmodifier = new OPUS.DataAccess.Scheduler.RecallModifier();
                recallmodifier.LoginInfo = this.LoginInfo;

                return recallmodifier.UpdateRecallSettingForPatients(notifyType, businessId, employeeId);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return 0;
            }
        }


        /// <summary>
        /// Register (new) patients in the system, at dedicated enterprise ID
        /// </summary>
        /// <param name="notifyType">Recall notification - 1 = letter, 2 = SMS, 3 = both</param>
        /// <param name="businessId">Business Id or enterprise Id</param>
        public int UpdateRecallSettingForNewPatient(short notifyType, int businessId)
        {
            // Mirrors UpdateRecallSettingForPatient but calls UpdateRecallSettingForNewPatient on
            // the modifier. Errors go to HandleError, after which 0 is returned, so 0 does not by
            // itself mean that nothing was updated.
            try
            {
                OPUS.DataAccess.Scheduler.RecallModifier recallmodifier = new OPUS.DataAccess.Scheduler.RecallModifier();
                recallmodifier.LoginInfo = this.LoginInfo;

                return recallmodifier.UpdateRecallSettingForNewPatient(notifyType, businessId);

            }

            catch (Exception ex)
            {
                HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Register (new) patients in the system, with selected doctor / provider
        /// </summary>
        /// <param name="notifyType">Recall notification - 1 = letter, 2 = SMS, 3 = both</param>
        /// <param name="businessId">Business ID or Enterprise ID</param>
        /// <param name="employeeId">Doctro/provider employee</param>
        public int UpdateRecallSettingForNewPatient(short notifyType, int businessId, int employeeId)
        {
            // Three-argument form for new patients with employeeId forwarded. The error path
            // matches the overload above and returns 0.
            try
            {
                OPUS.DataAccess.Scheduler.RecallModifier recallmodifier = new OPUS.DataAccess.Scheduler.RecallModifier();
                recallmodifier.LoginInfo = this.LoginInfo;

                return recallmodifier.UpdateRecallSettingForNewPatient(notifyType, businessId, employeeId);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return 0;
            }
        }


        /// <summary>
        /// Reads recall setup rows for one patient; the next two methods return recall rows
        /// instead, looked up by patient id or by recall GUID. None of the recall readers catch
        /// exceptions, so data-access errors reach the caller unchanged.
        /// </summary>
        public DataSet GetRecallSetupByPatientID(int patientID)
        {
            OPUS.DataAccess.Scheduler.RecallFetcher recallfetcher = new OPUS.DataAccess.Scheduler.RecallFetcher();
            recallfetcher.LoginInfo = this.LoginInfo;

            return recallfetcher.GetRecallSetupByPatientID(patientID);
        }

        /// <summary>
        /// Delegates to a fresh RecallFetcher with the current login and returns the fetcher's
        /// DataSet as is.
        /// </summary>
        public DataSet GetRecallByPatientID(int patientID)
        {
            OPUS.DataAccess.Scheduler.RecallFetcher recallfetcher = new OPUS.DataAccess.Scheduler.RecallFetcher();
            recallfetcher.LoginInfo = this.LoginInfo;

            return recallfetcher.GetRecallByPatientID(patientID);

        }

        /// <summary>
        /// The GUID is passed as a string and is not parsed or checked here; the fetcher decides
        /// what a malformed value does.
        /// </summary>
        public DataSet GetRecallByRecallGuid(string recallGuid)
        {
            OPUS.DataAccess.Scheduler.RecallFetcher recallfetcher = new OPUS.DataAccess.Scheduler.RecallFetcher();
            recallfetcher.LoginInfo = this.LoginInfo;

            return recallfetcher.GetRecallByRecallGuid(recallGuid);
        }

        /// <summary>
        /// Get number of recalls for a BookingmodelID
        /// </summary>
        /// <param name="bookingModelID"></param>
        /// <returns>Dataset containing numer of recalls</returns>
        public DataSet GetNoOfRecallByBookingModelID(int bookingModelID)
        {
            // The count arrives inside a DataSet rather than as a number, so callers read it from
            // the returned tables.
            OPUS.DataAccess.Scheduler.RecallFetcher recallfetcher = new OPUS.DataAccess.Scheduler.RecallFetcher();
            recallfetcher.LoginInfo = this.LoginInfo;

            return recallfetcher.GetNoOfRecallByBookingModelID(bookingModelID);
        }

        /// <summary>
        /// Get recalls by patientID og employeeID
        /// </summary>
        /// <param name="patientID">Patient ID</param>
        /// <param name="employeeID">Employee ID</param>
        /// <returns>Dataset containing recalls</returns>
        public DataSet GetRecallByPatientIDEmployeeID(int patientID, int employeeID)
        {
            // Both ids go to the fetcher in the same order they were received; no defaulting
            // happens here.
            OPUS.DataAccess.Scheduler.RecallFetcher recallfetcher = new OPUS.DataAccess.Scheduler.RecallFetcher();
            recallfetcher.LoginInfo = this.LoginInfo;

            return recallfetcher.GetRecallByPatientIDEmployeeID(patientID, employeeID);
        }

        /// <summary>
        /// The save goes through the data-access Facade rather than a RecallModifier, and the
        /// DataSet that Facade returns is passed back unchanged.
        /// </summary>
        public DataSet UpdateRecallSetup(DataSet dsToSave)
        {
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;
            return schedulerFacade.UpdateRecallSetup(dsToSave);
        }

        /// <summary>
        /// Link 2 patients
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="linkPatientID"></param>
        /// <returns></returns>
        public bool LinkRecallPatients(int patientID, int linkPatientID)
        {
            // Uses the business-layer RecallService instead of a data-access class. Its login is
            // set from the inherited loginInfo field, whereas every other method in this class
            // reads the LoginInfo property. The bool from CheckPatientLink is returned directly as
            // the outcome of the link.
            RecallService bl = new RecallService { LoginInfo = loginInfo };
            return bl.CheckPatientLink(patientID, linkPatientID);
        }

        /// <summary>
        /// Update recall setup (notification type) by bookingModelID
        /// </summary>
        /// <param name="bookingModelID">BookingModelId</param>
        public void UpdateRecallByBookingModelID(int bookingModelID)
        {
            // Returns nothing, so the caller learns about a failed update only through an
            // exception from the Facade.
            OPUS.DataAccess.Scheduler.Facade facade = new OPUS.DataAccess.Scheduler.Facade();
            facade.LoginInfo = this.LoginInfo;
            facade.UpdateRecallByBookingModelID(bookingModelID);
        }

        /// <summary>
        /// Delete appointmet notification batch for recall
        /// </summary>
        /// <param name="batchId">BatchId</param>
        /// <returns>1 , -1</returns>
        public int DeleteAppointmentNotificationBatchForRecall(int batchId)
        {
            // The 1 or -1 described above comes from the Facade unchanged. Because there is no
            // catch block here, a thrown error reaches the caller as an exception and is not
            // turned into -1.
            OPUS.DataAccess.Scheduler.Facade facade = new OPUS.DataAccess.Scheduler.Facade();
            facade.LoginInfo = this.LoginInfo;
            return facade.DeleteAppointmentNotificationBatchForRecall(batchId);
        }

        /// <summary>
        /// Delete Lnk_booking_notification for recall
        /// </summary>
        /// <param name="batchId">BatchId</param>
        /// <returns>1, -1</returns>
        public int DeleteLnkBookingNotificationForRecall(int batchId)
        {
            // This overload clears notification links for the whole batch. The overload below
            // limits the delete to a single booking by also passing a bookingId.
            OPUS.DataAccess.Scheduler.Facade facade = new OPUS.DataAccess.Scheduler.Facade();
            facade.LoginInfo = this.LoginInfo;
            return facade.DeleteLnkBookingNotificationForRecall(batchId);
        }

        /// <summary>
        /// Delete Lnk_booking_notification for recall
        /// </summary>
        /// <param name="batchId">BatchId</param>
        /// <param name="bookingId">BookingId</param>
        /// <returns>1 , -1</returns>
        public int DeleteLnkBookingNotificationForRecall(int batchId, long bookingId)
        {
            // Because bookingId is a long, a call such as (3, 42) resolves to this overload: the
            // int 42 widens to long and selects the single-booking delete.
            OPUS.DataAccess.Scheduler.Facade facade = new OPUS.DataAccess.Scheduler.Facade();
            facade.LoginInfo = this.LoginInfo;
            return facade.DeleteLnkBookingNotificationForRecall(batchId, bookingId);
        }

       #endregion
        
        /// <summary>
        /// Passes a new PlannerDS as the container to fill and casts the returned object back to
        /// PlannerDS. If the fetcher returned any other type, the cast would throw
        /// InvalidCastException at this point.
        /// </summary>
        public PlannerDS GetPlannerDynamicByID(PlannerDataSelection DS, int plannerId)
		{
			PlannerFetcher plannerFetcher = new PlannerFetcher();
			plannerFetcher.LoginInfo = this.LoginInfo;

            return (PlannerDS)plannerFetcher.GetPlannerDynamicByID(DS, plannerId, new PlannerDS());
        }

        /// <summary>
        /// Same container-and-cast pattern as the by-id read, but without a planner id, so the
        /// selection in DS alone decides which planners are loaded.
        /// </summary>
        public PlannerDS GetPlannerDynamic(PlannerDataSelection DS)
        {
            PlannerFetcher plannerFetcher = new PlannerFetcher();
            plannerFetcher.LoginInfo = this.LoginInfo;

            return (PlannerDS)plannerFetcher.GetPlannerDynamic(DS, new PlannerDS());
        }

        /// <summary>
        /// GetList takes the new PlannerDS and its result is assignable without a cast, unlike the
        /// two dynamic reads above.
        /// </summary>
        public PlannerDS GetPlannerList()
        {
            PlannerFetcher plannerFetcher = new PlannerFetcher();
            plannerFetcher.LoginInfo = this.LoginInfo;

            return plannerFetcher.GetList(new PlannerDS());
        }

        /// <summary>
        /// Saving goes through the data-access Facade, which takes and returns a PlannerDS, so the
        /// typed dataset is kept through the round trip.
        /// </summary>
        public PlannerDS SavePlannerDynamic(PlannerDS dataSet)
        {
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;
            return schedulerFacade.SavePlannerDynamic(dataSet);
        }




        /// <summary>
        /// Each resource reader creates its own ResourceFetcher and nothing is cached between
        /// calls, so two calls for the same id both go to the fetcher.
        /// </summary>
        public DataSet GetResourceById(int resourceId)
        {
            ResourceFetcher resourceFetcher = new ResourceFetcher();
            resourceFetcher.LoginInfo = this.LoginInfo;

            return resourceFetcher.GetResourceByID(resourceId);
        }

        /// <summary>
        /// The businessresources flag is forwarded unchanged; what each value selects is decided
        /// inside ResourceFetcher.GetResourceList.
        /// </summary>
        public DataSet GetResourceList(bool businessresources)
        {
            ResourceFetcher resourceFetcher = new ResourceFetcher();
            resourceFetcher.LoginInfo = this.LoginInfo;

            return resourceFetcher.GetResourceList(businessresources);
        }

        /// <summary>
        /// Looks up the resource rows linked to one employee through a new ResourceFetcher.
        /// </summary>
        public DataSet GetEmployeeResourceByEmployeeID(int employeeID)
        {
            ResourceFetcher resourceFetcher = new ResourceFetcher();
            resourceFetcher.LoginInfo = this.LoginInfo;

            return resourceFetcher.GetEmployeeResourceByEmployeeID(employeeID);
        }

        /// <summary>
        /// Business counterpart of the employee lookup above, keyed by business id.
        /// </summary>
        public DataSet GetBusinessResourceByBusinessID(int businessID)
        {
            ResourceFetcher resourceFetcher = new ResourceFetcher();
            resourceFetcher.LoginInfo = this.LoginInfo;

            return resourceFetcher.GetBusinessResourceByBusinessID(businessID);
        }

        /// <summary>
        /// Takes no arguments; which employee resources are listed depends on the fetcher and the
        /// login passed to it.
        /// </summary>
        public DataSet GetEmployeeResourceList()
        {
            ResourceFetcher resourceFetcher = new ResourceFetcher();
            resourceFetcher.LoginInfo = this.LoginInfo;

            return resourceFetcher.GetEmployeeResourceList();
        }

        /// <summary>
        /// Resource changes are written through the data-access Facade, not the ResourceFetcher
        /// used for reads, and the Facade's DataSet is returned.
        /// </summary>
        public DataSet UpdateResource(DataSet dataSet)
        {
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;
            return schedulerFacade.UpdateResource(dataSet);
        }



        /// <summary>
        /// Single-argument form; the overload below also forwards a start date to the fetcher's
        /// two-argument form.
        /// </summary>
        public DataSet GetPatientHasAppointments(int actorID)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetPatientHasAppointments(actorID);
        }

        /// <summary>
        /// getStartDate is forwarded as given; no date arithmetic or defaulting is done here.
        /// </summary>
        public DataSet GetPatientHasAppointments(int actorID, DateTime getStartDate)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetPatientHasAppointments(actorID,getStartDate);
        }

        /// <summary>
        /// Forwards only the actor id to the fetcher; any exception propagates to the caller.
        /// </summary>
        public DataSet CheckRegisteredAppointments(int actorID)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.CheckRegisteredAppointments(actorID);
        }


        /// <summary>
        /// The three values reach the fetcher in declared order. The method name is kept identical
        /// to the fetcher's so the two can be matched when searching.
        /// </summary>
        public DataSet GetFeauterdBookingsWithNoSMSByBusinessID(bool customerWantsSMS, int businessID, int patientActorID)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetFeauterdBookingsWithNoSMSByBusinessID(customerWantsSMS, businessID, patientActorID);
        }

        /// <summary>
        /// employee_ID and resources are strings here and are passed through untouched, so their
        /// format is whatever the fetcher expects.
        /// </summary>
        public DataSet GetBookingForPrint(BookingDataSelection DS, DateTime getFromDate, DateTime getToDate, string employee_ID, string resources, bool personalBookings)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetBookingForPrint(DS, getFromDate, getToDate, employee_ID, resources, personalBookings);
        }

        /// <summary>
        /// This overload takes explicit booking ids as List&lt;long&gt;. The thirteen-argument
        /// overload below selects bookings from filter values instead.
        /// </summary>
        public DataSet GetBookingsForRecallCard(List<long> bookingID)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetBookingsForRecallCard(bookingID);
        }

        /// <summary>
        /// Get list of bookings used when creating recall card. Input parameters are used to filter bookings. Bookings are returned according to defined filter.
        /// </summary>
        /// <param name="ID">Employee ID or persisent ID of the business.</param>
        /// <param name="from">Startdate of range.</param>
        /// <param name="to">Enddate of range.</param>
        /// <param name="called">0 - No, 1 - Yes and 2 - All.</param>
        /// <param name="business">A value indicating whether we are filtering similar bookings by business, employee or persistent ID.</param>
        /// <param name="employee">A value indicating whether we are filtering similar bookings by business, employee or persistent ID.</param>
        /// <param name="secondBusinessID">Employee's second business ID.</param>
        /// <param name="batchID">Search for a batch ID in bookings already sent.</param>
        /// <param name="delHistory">If bookings should be notified in booking after date (parameter to).</param>
        /// <param name="excludeBookings">Any bookings to exclude in the return set.</param>
        /// <param name="dontCheckRecall">If this parameter is set to true, bookings are not compared to any recall.</param>
        /// <param name="alreadySent">If false, send both sms and letters. If true only send letters. Added for notified bookings with sms.</param>
        /// <param name="activeBusiness">Indicates, the active business of current login user</param>
        /// <returns>Dataset containing bookings</returns>
        public DataSet GetBookingsForRecallCard(int ID, DateTime from, DateTime to, short called, bool business, bool employee, int secondBusinessID, int batchID, bool delHistory, List<int> excludeBookings, bool dontCheckRecall, bool alreadySent, int activeBusiness)
        {
            // All thirteen values go to BookingFetcher in declared order, with nothing validated
            // or defaulted here. For example, called = 2 (all) or an empty excludeBookings list
            // reaches the fetcher exactly as given.
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetBookingsForRecallCard(ID, from, to, called, business, employee, secondBusinessID, batchID, delHistory, excludeBookings, dontCheckRecall, alreadySent, activeBusiness);
        }

        /// <summary>
        /// Takes the date range and a resources string, with no employee id, and returns the
        /// fetcher's DataSet.
        /// </summary>
        public DataSet GetEmployeesOfBookingsByDate(DateTime getFromDate, DateTime getToDate, string resources)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetEmployeesOfBookingsByDate(getFromDate, getToDate, resources);
        }

        /// <summary>
        /// includeSmsStatus is optional and defaults to false, so callers that pass only five
        /// arguments still compile. idList is an untyped ArrayList, and the element type it must
        /// hold is left to the fetcher.
        /// </summary>
        public DataSet GetAppointments(int customerID, bool fromToday, bool toToday, bool notToday, ArrayList idList, Boolean includeSmsStatus = false)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetAppointments(customerID, fromToday, toToday, notToday, idList, includeSmsStatus);
        }

        /// <summary>
        /// Any of the three ids may be null, and the nullable values are forwarded unchanged for
        /// the fetcher to interpret.
        /// </summary>
        public DataSet GetAppointmentBookText(int? enterpriseID, int? businessID, int? employeeID)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetAppointmentBookText(enterpriseID, businessID, employeeID);
        }

        /// <summary>
        /// bookingId is a long here, while GetBookingsById below takes its ids as List&lt;int&gt;.
        /// </summary>
        public DataSet GetBookingDynamicById(BookingDataSelection DS, long bookingId)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetBookingDynamicByID(DS, bookingId);
        }

        /// <summary>
        /// The list of int ids is forwarded as is; an empty or null list is handled only by the
        /// fetcher.
        /// </summary>
        public DataSet GetBookingsById(List<int> bookingIds)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetBookingsByID(bookingIds);
        }

        /// <summary>
        /// Get notifications for a bookingId
        /// </summary>
        /// <param name="bookingId">bookingId</param>
        /// <returns></returns>
        public DataSet GetLnkBookingNotificationRecallCard(long bookingId)
        {
            // Forwards the long bookingId to BookingFetcher and returns the notification rows it
            // finds.
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetLnkBookingNotificationRecallCard(bookingId);
        }

        /// <summary>
        /// Without status, the fetcher's two-argument form is called; the next overload adds status
        /// as a third argument.
        /// </summary>
        public DataSet GetBookingsByPatient(int actorID, int type)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetBookingsByPatient(actorID, type);
        }

        /// <summary>
        /// Adds the status value to the patient lookup and otherwise matches the two-argument
        /// overload.
        /// </summary>
        public DataSet GetBookingsByPatient(int actorID, int type, int status)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetBookingsByPatient(actorID, type, status);
        }

        /// <summary>
        /// Passes the list of patient ids and the date range straight through to the fetcher.
        /// </summary>
        public DataSet GetActiveBookingsByPatients(List<int> patientIDs, DateTime fromDate, DateTime toDate)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetActiveBookingsByPatients(patientIDs, fromDate, toDate);
        }

        /// <summary>
        /// employeeID and resources are strings and are forwarded as given, together with
        /// searchCriteria and the bHealtGroup flag.
        /// </summary>
        public DataSet GetBookingDynamic(BookingDataSelection DS, DateTime getFromDate, DateTime getToDate, string employeeID, string resources, eBookingSearchCriteria searchCriteria, bool bHealtGroup)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetBookingDynamic(DS, getFromDate, getToDate, employeeID, resources, searchCriteria, bHealtGroup);
        }

        /// <summary>
        /// Callcenter variant of GetBookingDynamic: the same arguments minus employeeID, sent to
        /// the fetcher's callcenter method.
        /// </summary>
        public DataSet GetBookingDynamicCallcenter(BookingDataSelection DS, DateTime getFromDate, DateTime getToDate, string resources, eBookingSearchCriteria searchCriteria, bool bHealtGroup)
        {
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetBookingDynamicCallcenter(DS, getFromDate, getToDate, resources, searchCriteria, bHealtGroup);
        }

        /// <summary>
        /// Booking saves go through the data-access Facade's SaveDynamicBooking, and the DataSet it
        /// returns is passed back.
        /// </summary>
        public DataSet SaveBookingDynamic(DataSet dataSet)
        {
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;

            return schedulerFacade.SaveDynamicBooking(dataSet);
        }

        /// <summary>
        /// Get appointment notification batch
        /// </summary>
        /// <param name="from">From date</param>
        /// <param name="to">To date</param>
        /// <param name="batchID">Batch ID as input parameter (this is default 2 based on the type of booking notifications). If it's from recall history, batchid will be 8.</param>
        /// <param name="businessID">Business ID</param>
        /// <param name="employeeID">Employee ID</param>
        /// <param name="userID">User ID</param>
        /// <returns>Dataset containing batch info</returns>
        public DataSet GetAppointmentNotificationBatch(DateTime from, DateTime to, int batchID, int businessID, int employeeID, int userID)
        {
            // The six values are forwarded in the same order. batchID is taken exactly as passed
            // and is never defaulted in this method.
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;

            return bookingFetcher.GetAppointmentNotificationBatch(from, to, batchID, businessID, employeeID, userID);
        }

        /// <summary>
        /// Get appointment notification batch
        /// </summary>
        /// <param name="from">From date</param>
        /// <param name="to">To date</param>
        /// <param name="batchID">Batch ID as input parameter (this is default 2 based on the type of booking notifications). If it's from recall history, batchid will be 8.</param>
        /// <param name="businessID">Business ID</param>
        /// <param name="employeeID">Employee ID</param>
        /// <param name="userID">User ID</param>
        /// <param name="excludeBookings">Exclude bookings</param>
        /// <returns>Dataset containing batch info</returns>
        public DataSet GetAppointmentNotificationBatch(DateTime from, DateTime to, int batchID, int businessID, int employeeID, int userID, List<int> excludeBookings)
        {
            // Identical to the six-argument overload, except that excludeBookings is forwarded as
            // a seventh argument.
            BookingFetcher bookingFetcher = new BookingFetcher();
            bookingFetcher.LoginInfo = this.LoginInfo;
            return bookingFetcher.GetAppointmentNotificationBatch(from, to, batchID, businessID, employeeID, userID, excludeBookings);
        }

        /// <summary>
        /// Saves batch print status
        /// </summary>
        /// <param name="dataset">Dataset containing batch detail</param>
        /// <returns>Affected rows result</returns>
        public DataSet UpdateBatchPrintForRecalCard(DataSet dataset)
        {
            // Writes batch print status through the data-access Facade and returns its DataSet
            // directly.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;
            return schedulerFacade.UpdateBatchPrintForRecalCard(dataset);
        }

        /// <summary>
        /// Update batch print parameter for recall
        /// </summary>
        /// <param name="dataset">Dataset to save</param>
        /// <returns>-1, affected rows</returns>
        public DataSet UpdateOnlyBatchPrintForRecallCard(DataSet dataset)
        {
            // Second batch-print writer; it calls the Facade's UpdateOnlyBatchPrintForRecallCard
            // rather than UpdateBatchPrintForRecalCard.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;

            return schedulerFacade.UpdateOnlyBatchPrintForRecallCard(dataset);
        }

        /// <summary>
        /// Saves booking-notification link rows contained in the DataSet via the data-access
        /// Facade.
        /// </summary>
        public DataSet UpdateLnkBookingNotification(DataSet dataset)
        {
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;

            return schedulerFacade.UpdateLnkBookingNotification(dataset);
        }

        public DataSet GetBookingCategoryList()
        {
            // Creates a new BookingCategoryFetcher per call; there is no caching, so the list is
            // fetched again on every call.
            BookingCategoryFetcher bookingCategoryFetcher = new BookingCategoryFetcher();
            bookingCategoryFetcher.LoginInfo = this.LoginInfo;

            return bookingCategoryFetcher.GetBookingCategoryList();
        }

        public DataSet GetNonCustomerBookingCategoryList()
        {
            // Reads the category list limited to non-customer categories from the same fetcher
            // type.
            BookingCategoryFetcher bookingCategoryFetcher = new BookingCategoryFetcher();
            bookingCategoryFetcher.LoginInfo = this.LoginInfo;

            return bookingCategoryFetcher.GetNonCustomerBookingCategoryList();
        }

        public DataSet SaveBookingCategoryDynamic(DataSet dataSet)
        {
            // Category saves go through the Facade's SaveDynamicBookingCategory and return its
            // DataSet.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;
            return schedulerFacade.SaveDynamicBookingCategory(dataSet);
        }

        public DataSet GetWaitinglistCategoryList()
        {
            // Waiting-list categories are read with their own fetcher, separate from booking
            // categories.
            WaitinglistCategoryFetcher waitinglistCategoryFetcher = new WaitinglistCategoryFetcher();
            waitinglistCategoryFetcher.LoginInfo = this.LoginInfo;

            return waitinglistCategoryFetcher.GetWaitinglistCategoryList();
        }

        public DataSet SaveWaitinglistCategoryDynamic(DataSet dataSet)
        {
            // Saves waiting-list categories through the Facade; any error propagates to the
            // caller.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;
            return schedulerFacade.SaveDynamicWaitinglistCategory(dataSet);
        }

        public DataSet GetEmployeePlannerDynamicByID(PlannerSettingDataSelection DS, int employeeid)
        {
            // Returns the planner settings for one employee, shaped by the
            // PlannerSettingDataSelection passed in.
            PlannerSettingFetcher plannerSettingFetcher = new PlannerSettingFetcher();
            plannerSettingFetcher.LoginInfo = this.LoginInfo;

            return plannerSettingFetcher.GetEmployeePlannerDynamicByID(DS, employeeid);
        }

        public DataSet SavePlannerSettingDynamic(DataSet dataSet)
        {
            // Uses LoginInfo without the this prefix; it is the same inherited property as in the
            // other methods.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = LoginInfo;
            return schedulerFacade.SavePlannerSettingDynamic(dataSet);
        }

        /// <summary>
        /// Set workperiod business to null
        /// </summary>
        /// <param name="employeeID">Employee ID</param>
        /// <param name="businessID">Business ID</param>
        public void UpdateWorkPeriodNoBusiness(int employeeID, int businessID)
        {
            // Returns nothing. The Facade does the update for the given employee and business
            // pair, and errors surface only as exceptions.
            OPUS.DataAccess.Scheduler.Facade facade = new OPUS.DataAccess.Scheduler.Facade();
            facade.LoginInfo = LoginInfo;
            facade.UpdateWorkPeriodNoBusiness(employeeID, businessID);
        }

        public DataSet GetBookingModelDynamicByID(BookingModelDataSelection DS, int bookingModelID)
        {
            // Forwards the selection and the booking model id to a new BookingModelFetcher.
            BookingModelFetcher bookingModelFetcher = new BookingModelFetcher();
            bookingModelFetcher.LoginInfo = this.LoginInfo;

            return bookingModelFetcher.GetBookingModelDynamicByID(DS, bookingModelID);
        }

        public DataSet GetBookingModelDynamic(BookingModelDataSelection DS)
        {
            // Reads booking models using the selection alone, with no id filter added here.
            BookingModelFetcher bookingModelFetcher = new BookingModelFetcher();
            bookingModelFetcher.LoginInfo = this.LoginInfo;

            return bookingModelFetcher.GetBookingModelDynamic(DS);
        }

        public DataSet GetBookingmodelLists(BookingmodelListSelection bookingmodelListSelection, List<int> actors)
        {
            // Unlike the booking-model reads above, this one catches exceptions. After HandleError
            // the caller receives null rather than a DataSet, so callers need a null check.
            try
            {
                BookingModelFetcher bookingModelFetcher = new BookingModelFetcher();
                bookingModelFetcher.LoginInfo = this.LoginInfo;
                return bookingModelFetcher.GetBookingmodelLists(bookingmodelListSelection, actors);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        public DataSet SaveBookingModelDynamic(DataSet dataSet)
        {
            // Booking model saves go through the Facade's SaveDynamicBookingModel.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;

            return schedulerFacade.SaveDynamicBookingModel(dataSet);
        }

        public DataSet GetPlannerNoteByID(int plannerNoteID)
        {
            // Reads a single planner note by id through a new PlannerNoteFetcher.
            PlannerNoteFetcher plannernoteFetcher = new PlannerNoteFetcher();
            plannernoteFetcher.LoginInfo = this.LoginInfo;

            return plannernoteFetcher.GetPlannerNoteByID(plannerNoteID);
        }

        public DataSet GetPlannerNoteList(DateTime getFromDate, DateTime getToDate, int employeeID, string resources)
        {
            // employeeID is an int here, while resources is a string; both are forwarded in order
            // together with the date range.
            PlannerNoteFetcher plannernoteFetcher = new PlannerNoteFetcher();
            plannernoteFetcher.LoginInfo = this.LoginInfo;

            return plannernoteFetcher.GetPlannerNoteList(getFromDate, getToDate, employeeID, resources);
        }

        public DataSet GetPlannerNoteListCallcenter(DateTime getFromDate, DateTime getToDate, string resources)
        {
            // Callcenter variant of the note list: the same date range and resources, but no
            // employee id.
            PlannerNoteFetcher plannernoteFetcher = new PlannerNoteFetcher();
            plannernoteFetcher.LoginInfo = this.LoginInfo;

            return plannernoteFetcher.GetPlannerNoteListCallcenter(getFromDate, getToDate, resources);
        }

        public DataSet SavePlannerNoteDynamic(DataSet dataSet)
        {
            // Note saves go through the data-access Facade and return its DataSet.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;
            return schedulerFacade.SavePlannerNoteDynamic(dataSet); 
        }

        public DataSet GetTodayList(DateTime getDate, int selection, int actorID, bool xrayinfo, bool smsBookingInfo)
        {
            // selection and actorID are forwarded as raw ints, together with the xrayinfo and
            // smsBookingInfo flags; TodayFetcher decides what they select.
            TodayFetcher todayFetcher = new TodayFetcher();
            todayFetcher.LoginInfo = this.LoginInfo;

            return todayFetcher.GetTodayList(getDate, selection, actorID, xrayinfo, smsBookingInfo);
        }

        public DataSet GetDataForSearchFreeBooking( DateTime from, DateTime to, int excludeBookingID, int EmployeeID, int ResourceID )
        {
            // This overload takes int ids. A call such as (from, to, 0, 5, 7) binds here, because
            // all three values are int.
            AppointmentEmptyBlockFetcher appointmentEmptyBlockFetcher = new AppointmentEmptyBlockFetcher();
            appointmentEmptyBlockFetcher.LoginInfo = this.LoginInfo;

            return appointmentEmptyBlockFetcher.GetDataForSearchFreeBooking( from, to, excludeBookingID, EmployeeID , ResourceID );
        }

        public DataSet GetDataForSearchFreeBooking(DateTime from, DateTime to, long excludeBookingID, string EmployeeID, string ResourceID)
        {
            // This overload takes a long booking id and string employee and resource ids. A call
            // such as (from, to, 12L, "5", "7") binds here.
            AppointmentEmptyBlockFetcher appointmentEmptyBlockFetcher = new AppointmentEmptyBlockFetcher();
            appointmentEmptyBlockFetcher.LoginInfo = LoginInfo;

            return appointmentEmptyBlockFetcher.GetDataForSearchFreeBooking(from, to, excludeBookingID, EmployeeID, ResourceID);
        }

        public DataSet GetSchemaBatchList(int employee_ID)
        {
            // Lists schema batches for one employee through a new WorkSchemaFetcher.
            WorkSchemaFetcher workSchemaFetcher = new WorkSchemaFetcher();
            workSchemaFetcher.LoginInfo = this.LoginInfo;
            return workSchemaFetcher.GetSchemaBatchList(employee_ID);
        }

        public int SetTimebookPreblocksAsDeleted(int userId, int employeeId, string opusWeek, string resource, int businessId)
        {
            // opusWeek and resource are passed as strings, and the int returned by the modifier is
            // passed back unchanged.
            WorkSchemaModifier workSchemaModifier = new WorkSchemaModifier();
            workSchemaModifier.LoginInfo = LoginInfo;

            return workSchemaModifier.SetTimebookPreblocksAsDeleted(userId, employeeId, opusWeek, resource, businessId);
        }

        public void DeleteSchemaBatchList(int employee_ID)
        {
            // Returns nothing; the delete runs in WorkSchemaModifier, and errors surface only as
            // exceptions.
            WorkSchemaModifier workSchemaModifier = new WorkSchemaModifier();
            workSchemaModifier.LoginInfo = this.LoginInfo;

            workSchemaModifier.DeleteSchemaBatchList(employee_ID);
        }

        public void DeleteWorkPeriodByOpusWeek(bool createSchemaBatch, int user_ID, int employee_ID, string opusWeek, string resource, string bus_id, bool keepPreblock )
        {
            // bus_id is a string here, while the other business ids in this class are ints. The
            // createSchemaBatch and keepPreblock flags are forwarded as given.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;
            schedulerFacade.DeleteWorkPeriodByOpusWeek(createSchemaBatch, user_ID, employee_ID, opusWeek, resource, bus_id, keepPreblock );
        }

        public DataSet GetIfExistWorkPeriodByEmployeeID(int employee_ID)
        {
            // Returns the fetcher's DataSet; how an employee without work periods shows up in it
            // is decided by the fetcher.
            WorkSchemaFetcher workSchemaFetcher = new WorkSchemaFetcher();
            workSchemaFetcher.LoginInfo = this.LoginInfo;
            return workSchemaFetcher.GetIfExistWorkPeriodByEmployeeID(employee_ID);
        }

        public DataSet GetWorkPeriodDynamic(WorkPeriodDataSelection DS, DateTime getFromDate, DateTime getToDate, string employeeID, string resources, int noOfDays)
        {
            // noOfDays is forwarded together with the from and to dates, and no range is computed
            // here.
            WorkSchemaFetcher workSchemaFetcher = new WorkSchemaFetcher();
            workSchemaFetcher.LoginInfo = this.LoginInfo;

            return workSchemaFetcher.GetWorkPeriodDynamic(DS, getFromDate, getToDate, employeeID, resources, noOfDays);
        }

        public DataSet GetWorkPeriodDynamicCallcenter(WorkPeriodDataSelection DS, DateTime getFromDate, DateTime getToDate, string resources, int noOfDays)
        {
            // Callcenter variant of the work-period read, without an employee id.
            WorkSchemaFetcher workSchemaFetcher = new WorkSchemaFetcher();
            workSchemaFetcher.LoginInfo = this.LoginInfo;

            return workSchemaFetcher.GetWorkPeriodDynamicCallcenter(DS, getFromDate, getToDate, resources, noOfDays);
        }

        public DataSet GetWorkPeriodDynamicByID(WorkPeriodDataSelection DS, long workPeriodID)
        {
            // The work period id is a long and is passed straight to the fetcher.
            WorkSchemaFetcher workSchemaFetcher = new WorkSchemaFetcher();
            workSchemaFetcher.LoginInfo = this.LoginInfo;

            return workSchemaFetcher.GetWorkPeriodDynamicByID(DS, workPeriodID);
        }

        public DataSet GetDeletedWorkPeriodBySchemaBatchID(int schemaBatchID)
        {
            // Reads the deleted work periods for a schema batch id.
            WorkSchemaFetcher workSchemaFetcher = new WorkSchemaFetcher();
            workSchemaFetcher.LoginInfo = this.LoginInfo;
            return workSchemaFetcher.GetDeletedWorkPeriodBySchemaBatchID(schemaBatchID);
        }

        public void RecreateSchemaBatch(int schemaBatchID)
        {
            // Returns nothing, although the call is routed through WorkSchemaFetcher; errors
            // surface only as exceptions.
            WorkSchemaFetcher workSchemaFetcher = new WorkSchemaFetcher();
            workSchemaFetcher.LoginInfo = this.LoginInfo;
            workSchemaFetcher.RecreateSchemaBatch(schemaBatchID);
        }

        public DataSet GetEmployeeWorkPeriodEnd(int employeeID)
        {
            // Passes the employee id to the fetcher's work-period-end lookup.
            WorkSchemaFetcher workSchemaFetcher = new WorkSchemaFetcher();
            workSchemaFetcher.LoginInfo = LoginInfo;

            return workSchemaFetcher.GetEmployeeWorkPeriodEnd(employeeID);
        }

        /// <summary>
        /// Get working day list (with preblocks) between from-date and to-date
        /// </summary>
        /// <param name="getFromDate">From date</param>
        /// <param name="employeeID">Employee ID (set 0 if it's for all employees)</param>
        /// <param name="resources">Resources</param>
        /// <param name="noOfDays">No of days</param>
        /// <returns>Working day result</returns>
        public DataSet GetWorkDayList(DateTime getFromDate, int employeeID, string resources, int noOfDays)
        {
            // employeeID 0 is passed through unchanged, so the fetcher receives it as described in
            // the summary above.
            WorkSchemaFetcher workSchemaFetcher = new WorkSchemaFetcher();
            workSchemaFetcher.LoginInfo = this.LoginInfo;
            return workSchemaFetcher.GetWorkDayList(getFromDate, employeeID, resources, noOfDays);
        }

        public DataSet SaveWorkPeriodDynamic(DataSet dataSet)
        {
            // Work-period saves go through the Facade's SaveWorkPeriodDynamic.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = LoginInfo;
            return schedulerFacade.SaveWorkPeriodDynamic(dataSet);
        }

        /// <summary>
        /// Moving ghostbooking by provider
        /// </summary>
        /// <param name="oldBusID">Old Business ID</param>
        /// <param name="oldEmpID">Old Employee ID</param>
        /// <param name="newBusID">New Business ID</param>
        /// <param name="newEmpID">New Employee ID</param>
        /// <returns>1, -1</returns>
        public int MoveWaitingListProvider(int oldBusID, int oldEmpID, int newBusID, int newEmpID)
        {
            // Uses a new WaitingListModifier for each call. A handled exception yields -1, which
            // matches the documented failure value.
            try
            {
                OPUS.DataAccess.Scheduler.WaitingListModifier waitinglistmodifier = new OPUS.DataAccess.Scheduler.WaitingListModifier();
                waitinglistmodifier.LoginInfo = this.LoginInfo;

                return waitinglistmodifier.MoveWaitingListProvider(oldBusID, oldEmpID, newBusID, newEmpID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return -1;
            }
        }

        public DataSet GetWaitingListStatisticDynamic()
        {
            // Takes no arguments and returns the fetcher's statistics DataSet.
            WaitingListFetcher waitingListFetcher = new WaitingListFetcher();
            waitingListFetcher.LoginInfo = this.LoginInfo;

            return waitingListFetcher.GetWaitingListStatisticDynamic();
        }

        public DataSet GetWaitingList(DateTime from, DateTime to, DateTime birthDateTo, DateTime birthDateFrom, int businessID, int providerID, bool absentee, bool canceled)
        {
            // The parameter list has birthDateTo before birthDateFrom, but the fetcher receives
            // birthDateFrom first. Callers must follow this method's own parameter order.
            WaitingListFetcher waitingListFetcher = new WaitingListFetcher();
            waitingListFetcher.LoginInfo = this.LoginInfo;

            return waitingListFetcher.GetWaitingList(from, to, birthDateFrom, birthDateTo, businessID, providerID, absentee, canceled);
        }

        public DataSet GetWaitingListByHelthGroup(DateTime from, DateTime to, DateTime birthDateTo, DateTime birthDateFrom, string healthGroup, string strClass, int businessID, int providerID, bool absentee, bool canceled, string adultGroup)
        {
            // Uses the same birth-date ordering as GetWaitingList: birthDateTo comes before
            // birthDateFrom in the parameters, and the fetcher receives them from-then-to. The
            // health group, class and adultGroup strings are forwarded unchanged.
            WaitingListFetcher waitingListFetcher = new WaitingListFetcher();
            waitingListFetcher.LoginInfo = this.LoginInfo;

            return waitingListFetcher.GetWaitingListByHelthGroup(from, to, birthDateFrom, birthDateTo, healthGroup, strClass, businessID, providerID, absentee, canceled,adultGroup);
        }

        public DataSet GetGhostBookingByID(int ghostBookingID)
        {
            // Reads one ghost booking by its int id.
            WaitingListFetcher waitingListFetcher = new WaitingListFetcher();
            waitingListFetcher.LoginInfo = this.LoginInfo;

            return waitingListFetcher.GetGhostBookingByID(ghostBookingID);
        }


        public DataSet GetGhostBookingDynamic(WaitingListDataSelection DS, int business_ID, int employee_ID, int patient_ID, bool onlyActivePatients)
        {
            // onlyActivePatients is forwarded as a flag together with the three ids and the
            // selection.
            WaitingListFetcher waitingListFetcher = new WaitingListFetcher();
            waitingListFetcher.LoginInfo = this.LoginInfo;

            return waitingListFetcher.GetGhostBookingDynamic(DS, business_ID, employee_ID, patient_ID, onlyActivePatients);
        }

        public void UpdateWaitingListNote(int ghostBookingID, string note)
        {
            // Returns nothing; the note text goes to the modifier unchanged.
            OPUS.DataAccess.Scheduler.WaitingListModifier waitingListModifier = new OPUS.DataAccess.Scheduler.WaitingListModifier();
            waitingListModifier.LoginInfo = this.LoginInfo;

            waitingListModifier.UpdateWaitingListNote(ghostBookingID, note);
        }

        public void UpdateWaitingListHidden(int ghostBookingID, int hidden)
        {
            // hidden is an int rather than a bool and is forwarded as is.
            OPUS.DataAccess.Scheduler.WaitingListModifier waitingListModifier = new OPUS.DataAccess.Scheduler.WaitingListModifier();
            waitingListModifier.LoginInfo = this.LoginInfo;

            waitingListModifier.UpdateWaitingListHidden(ghostBookingID, hidden);
        }

        public void DeleteFromWaitingList(int ghostBookingID, bool deleteRecord)
        {
            // deleteRecord is forwarded, and the modifier decides between removing the row and
            // updating it.
            OPUS.DataAccess.Scheduler.WaitingListModifier waitingListModifier = new OPUS.DataAccess.Scheduler.WaitingListModifier();
            waitingListModifier.LoginInfo = this.LoginInfo;

            waitingListModifier.DeleteFromWaitingList(ghostBookingID, deleteRecord);
        }

        /// <summary>
        /// Delete QucikCall System from waitinglist by BookingID
        /// </summary>
        /// <param name="bookingID">BookingID</param>
        /// <param name="deleteRecord">Delete record or update record</param>
        public void DeleteQuickCallSystemFromWaitingListByBookingID(long bookingID, bool deleteRecord)
        {
            // Takes a long booking id rather than the ghost booking id used by
            // DeleteFromWaitingList.
            OPUS.DataAccess.Scheduler.WaitingListModifier waitingListModifier = new OPUS.DataAccess.Scheduler.WaitingListModifier();
            waitingListModifier.LoginInfo = this.LoginInfo;

            waitingListModifier.DeleteQuickCallSystemFromWaitingListByBookingID(bookingID, deleteRecord);
        }

        public DataSet SaveWaitingListDynamic(DataSet dataSet)
        {
            // Waiting-list saves go through the Facade's SaveDynamicWaitingList.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = LoginInfo;
            return schedulerFacade.SaveDynamicWaitingList(dataSet);
        }

        public DataSet GetBookingHistoryByOriginalBookingId(int originalBookingId)
        {
            // This read goes through the data-access Facade rather than a fetcher, unlike most
            // reads here.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;
            return schedulerFacade.GetBookingHistoryByOriginalBookingId(originalBookingId);
        }

        public DataSet GetPreblockModelDynamic(PreblockModelDataSelection DS)
        {
            // Reads preblock models using the selection alone.
            PreblockModelFetcher preblockModelFetcher = new PreblockModelFetcher();
            preblockModelFetcher.LoginInfo = this.LoginInfo;

            return preblockModelFetcher.GetPreblockModelDynamic(DS);
        }

        public DataSet SavePreblockModelDynamic(DataSet dataSet)
        {
            // Preblock model saves go through the Facade's SaveDynamicPreblockModel.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;

            return schedulerFacade.SaveDynamicPreblockModel(dataSet);
        }

        public DataSet GetPreblockmodelLists(PreblockmodelListSelection preblockListSelection, List<int> actors)
        {
            // Catches exceptions. After HandleError the method returns null, so callers need a
            // null check, unlike GetPreblockModelDynamic above.
            try
            {
                PreblockModelFetcher preblockModelFetcher = new PreblockModelFetcher();
                preblockModelFetcher.LoginInfo = this.LoginInfo;
                return preblockModelFetcher.GetPreblockmodelLists(preblockListSelection, actors);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        public DataSet GetPreblockDynamicByID(PreblockDataSelection DS, long preblockID)
        {
            // The preblock id is a long and is passed to a new PreblockFetcher.
            PreblockFetcher preblockFetcher = new PreblockFetcher();
            preblockFetcher.LoginInfo = this.LoginInfo;

            return preblockFetcher.GetPreblockDynamicByID(DS, preblockID);
        }

        public DataSet GetPreblockNameDistinct(DateTime getFromDate)
        {
            // Only a start date is forwarded; the fetcher returns the distinct preblock names.
            PreblockFetcher preblockFetcher = new PreblockFetcher();
            preblockFetcher.LoginInfo = this.LoginInfo;

            return preblockFetcher.GetPreblockNameDistinct(getFromDate);
        }

        public DataSet GetPreblockDynamic(DateTime getFromDate, string preblockName, int employeeId)
        {
            // This overload selects by preblockName and employeeId from getFromDate. The next
            // overload takes a date range, an employee id and resources instead.
            PreblockFetcher preblockFetcher = new PreblockFetcher();
            preblockFetcher.LoginInfo = this.LoginInfo;

            return preblockFetcher.GetPreblockDynamic(getFromDate, preblockName, employeeId);
        }

        public DataSet GetPreblockDynamic(PreblockDataSelection DS, DateTime getFromDate, DateTime getToDate, int employeeID, string resources)
        {
            // Range form: employeeID is an int and resources a string, and both are forwarded in
            // order with the selection.
            PreblockFetcher preblockFetcher = new PreblockFetcher();
            preblockFetcher.LoginInfo = this.LoginInfo;

            return preblockFetcher.GetPreblockDynamic(DS, getFromDate, getToDate, employeeID, resources);
        }

        public DataSet GetPreblockDynamicCallcenter(PreblockDataSelection DS, DateTime getFromDate, DateTime getToDate, string resources)
        {
            // Callcenter variant of the range form, without an employee id.
            PreblockFetcher preblockFetcher = new PreblockFetcher();
            preblockFetcher.LoginInfo = this.LoginInfo;

            return preblockFetcher.GetPreblockDynamicCallcenter(DS, getFromDate, getToDate, resources);
        }

        public DataSet SavePreblockDynamic(DataSet dataSet)
        {
            // Preblock saves go through the Facade's SavePreblockDynamic.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;

            return schedulerFacade.SavePreblockDynamic(dataSet);
        }

        public void UpdatePreblocksInAppointmentBook(int sourcePreblockId, List<int> updatedPreblockIds)
        {
            // Returns nothing. The source id and the list of updated ids are handed to the Facade
            // as given.
            OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
            schedulerFacade.LoginInfo = this.LoginInfo;

            schedulerFacade.UpdatePreblocksInAppointmentBook(sourcePreblockId, updatedPreblockIds);
        }

        #region    PreDefBookingText

        public DataSet GetEmptyPreDefBookingText()
        {
            // Each method in this region catches exceptions and returns null after HandleError, so
            // a null result can come from a handled error.
            try
            {
                PreDefBookingTextFetcher preDefBookingTextFetcher = new PreDefBookingTextFetcher();
                preDefBookingTextFetcher.LoginInfo = this.LoginInfo;
                return preDefBookingTextFetcher.GetEmptyPreDefBookingText();
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Get Predefined Booking Text
        /// </summary>
        /// <param name="preDefBookingTextSelection">Pre defined Booking Text</param>
        /// <param name="preDefBookingTextView">pre defined booking text view</param>
        /// <param name="enterpriseID">Enterprise ID</param>
        /// <param name="businessID">Business ID</param>
        /// <param name="employeeID">Employee ID</param>
        /// <returns></returns>
        public DataSet GetPreDefBookingText(PreDefBookingTextSelection preDefBookingTextSelection, PreDefBookingTextView preDefBookingTextView, int? enterpriseID, int? businessID, int? employeeID)
        {
            try
            {
                // The three nullable ids are forwarded unchanged together with the selection and
                // view values.
                PreDefBookingTextFetcher preDefBookingTextFetcher = new PreDefBookingTextFetcher();
                preDefBookingTextFetcher.LoginInfo = this.LoginInfo;
                return preDefBookingTextFetcher.GetPreDefBookingText(preDefBookingTextSelection, preDefBookingTextView, enterpriseID, businessID, employeeID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        public DataSet GetPreDefBookingTexts(PreDefBookingTextSelection preDefBookingTextSelection, int actorID, List<int> BusinessList)
        {
            try
            {
                // BusinessList is passed as the List<int> given, and actorID is passed alongside
                // it.
                PreDefBookingTextFetcher preDefBookingTextFetcher = new PreDefBookingTextFetcher();
                preDefBookingTextFetcher.LoginInfo = this.LoginInfo;
                return preDefBookingTextFetcher.GetPreDefBookingTexts(preDefBookingTextSelection,actorID, BusinessList);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        public DataSet UpdatePreDefBookingText(DataSet dataSet)
        {
            try
            {
                // Even this update returns null on a handled failure. A null result may therefore
                // come from a handled exception or from the Facade itself.
                OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
                schedulerFacade.LoginInfo = this.LoginInfo;

                return schedulerFacade.UpdatePreDefBookingText(dataSet);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        #endregion

        public DataSet GetTotalHours(int entID, int busID, int empID, ActorSelection sel, DateTime from, DateTime to)
        {
            // Each statistics method creates its own StatisticsFetcher and forwards ActorSelection
            // sel with the ids and the date range. The fetcher method names start with a lowercase
            // letter.
            StatisticsFetcher statisticsFetcher = new StatisticsFetcher();
            statisticsFetcher.LoginInfo = this.LoginInfo;

            return statisticsFetcher.getTotalHours(entID, busID, empID, sel, from, to);
        }

        public DataSet getHoursPerBookingCategory(int entID, int busID, int empID, ActorSelection sel, DateTime from, DateTime to)
        {
            // Same arguments as GetTotalHours, sent to the per-booking-category variant.
            StatisticsFetcher statisticsFetcher = new StatisticsFetcher();
            statisticsFetcher.LoginInfo = this.LoginInfo;

            return statisticsFetcher.getHoursPerBookingCategory(entID, busID, empID, sel, from, to);
        }

        public DataSet getHoursPerFinishedCategory(int entID, int busID, int empID, int businessLicenseId, ActorSelection sel, List<int> schoolID, List<string> schoolDistrictArea, 
                                                    DateTime from, DateTime to, bool isNorwayPublicSector, List <int>homeID, List<int> sectionID, List<int> patientGroupID)
        {
            // Thirteen arguments are forwarded in declared order. schoolDistrictArea is a list of
            // strings, while the other list filters hold ints.
            StatisticsFetcher statisticsFetcher = new StatisticsFetcher();
            statisticsFetcher.LoginInfo = this.LoginInfo;

            return statisticsFetcher.getHoursPerFinishedCategory(entID, busID, empID, businessLicenseId, sel, schoolID, schoolDistrictArea, from, to, isNorwayPublicSector, homeID, sectionID, patientGroupID);
        }

        public DataSet getAbsenteeTreatmentHours(int entID, int busID, int empID, ActorSelection sel, List<int> schoolID, List<string> schoolDistrictArea,
                                                  DateTime from, DateTime to, bool isNorwayPublicSector, List<int> homeID, List<int> sectionID, List<int> patientGroupID)
        {
            // Same filters as getHoursPerFinishedCategory minus businessLicenseId, so twelve
            // arguments are forwarded.
            StatisticsFetcher statisticsFetcher = new StatisticsFetcher();
            statisticsFetcher.LoginInfo = this.LoginInfo;

            return statisticsFetcher.getAbsenteeTreatmentHours(entID, busID, empID, sel, schoolID, schoolDistrictArea, from, to, isNorwayPublicSector, homeID, sectionID, patientGroupID);
        }

        /// <summary>Deletes only future preblocks of a serie</summary>
        /// <param name="ID">preblockID</param>
        public void DeletePreblockSerie(long ID)
        {
           // Returns nothing. The data-access Facade decides which preblocks of the series count
           // as future, and errors surface only as exceptions.
           OPUS.DataAccess.Scheduler.Facade schedulerFacade = new OPUS.DataAccess.Scheduler.Facade();
           schedulerFacade.LoginInfo = LoginInfo;

            schedulerFacade.DeletePreblockSerie(ID);
        }


    }
}
