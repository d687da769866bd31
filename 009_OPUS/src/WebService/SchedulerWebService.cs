using System;
using System.Collections.Generic;
using System.Collections;
using System.Linq;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using System.Data;
using OPUS.Data.Scheduler;
using OPUS.BusinessLogic.Enums;
using OPUS.Server.Facade;

namespace OPUS.WebService {
    /// <summary>
    /// Each web method builds a new Scheduler for the call, copies the session's LoginInfo onto it
    /// and forwards the arguments unchanged. Nothing is cached between requests, so the scheduler
    /// always sees the login of the session making the current request.
    /// </summary>
    public class SchedulerWebService : BaseServer {
        public SchedulerWebService() {
        }
        /// <summary>
        /// UpdateRecallProvider
        /// </summary>
        /// <param name="recallID"></param>
        /// <param name="oldBusID"></param>
        /// <param name="oldEmpID"></param>
        /// <param name="newBusID"></param>
        /// <param name="newEmpID"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public int UpdateRecallProvider(string recallID, int oldBusID, int oldEmpID, int newBusID, int newEmpID) {
            Scheduler ws = new Scheduler();
            // LoginInfo must be set before the scheduler call so the server-side work runs under
            // the caller's login. Every method below keeps this order.
            ws.LoginInfo = LoginInfo;
            return ws.UpdateRecallProvider(recallID, oldBusID, oldEmpID, newBusID, newEmpID);
        }

        /// <summary>
        /// UpdateNextRecall
        /// </summary>
        /// <param name="recallGUID"></param>
        /// <param name="newDate"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public bool UpdateNextRecall(string recallGUID, DateTime newDate) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.UpdateNextRecall(recallGUID, newDate);
        }

        /// <summary>
        /// UpdateRecallSettingForPatient
        /// </summary>
        /// <param name="notifyType"></param>
        /// <param name="businessId"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public int UpdateRecallSettingForPatient(short notifyType, int businessId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.UpdateRecallSettingForPatient(notifyType, businessId);
        }

        /// <summary>
        /// UpdateRecallSettingForPatient2
        /// </summary>
        /// <param name="notifyType"></param>
        /// <param name="businessId"></param>
        /// <param name="employeeId"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public int UpdateRecallSettingForPatient(short notifyType, int businessId, int employeeId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.UpdateRecallSettingForPatient(notifyType, businessId, employeeId);
        }

        /// <summary>
        /// UpdateRecallSettingForNewPatient
        /// </summary>
        /// <param name="notifyType"></param>
        /// <param name="businessId"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public int UpdateRecallSettingForNewPatient(short notifyType, int businessId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.UpdateRecallSettingForNewPatient(notifyType, businessId);
        }

        /// <summary>
        /// UpdateRecallSettingForNewPatient2
        /// </summary>
        /// <param name="notifyType"></param>
        /// <param name="businessId"></param>
        /// <param name="employeeId"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public int UpdateRecallSettingForNewPatient(short notifyType, int businessId, int employeeId) {
            Scheduler ws = new Scheduler();

            ws.LoginInfo = LoginInfo;
            return ws.UpdateRecallSettingForNewPatient(notifyType, businessId, employeeId);
        }

        /// <summary>
        /// GetRecallSetupByPatientID
        /// </summary>
        /// <param name="patientID"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetRecallSetupByPatientID(int patientID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetRecallSetupByPatientID(patientID);
        }

        /// <summary>
        /// GetRecallByPatientID
        /// </summary>
        /// <param name="patientID"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetRecallByPatientID(int patientID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetRecallByPatientID(patientID);
        }

        /// <summary>
        /// GetRecallByRecallGuid
        /// </summary>
        /// <param name="recallGuid"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetRecallByRecallGuid(string recallGuid) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetRecallByRecallGuid(recallGuid);
        }

        /// <summary>
        /// GetNoOfRecallByBookingModelID
        /// </summary>
        /// <param name="bookingModelID"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetNoOfRecallByBookingModelID(int bookingModelID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetNoOfRecallByBookingModelID(bookingModelID);
        }

        /// <summary>
        /// GetRecallByPatientIDEmployeeID
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="employeeID"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetRecallByPatientIDEmployeeID(int patientID, int employeeID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetRecallByPatientIDEmployeeID(patientID, employeeID);
        }

        /// <summary>
        /// UpdateRecallSetup
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet UpdateRecallSetup(DataSet dsToSave) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.UpdateRecallSetup(dsToSave);
        }

        /// <summary>
        /// LinkRecallPatients
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="linkPatientID"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public bool LinkRecallPatients(int patientID, int linkPatientID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.LinkRecallPatients(patientID, linkPatientID);
        }

        /// <summary>
        /// UpdateRecallByBookingModelID
        /// </summary>
        /// <param name="bookingModelID"></param>
        [WebMethod(EnableSession = true)]
        public void UpdateRecallByBookingModelID(int bookingModelID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.UpdateRecallByBookingModelID(bookingModelID);
        }

        /// <summary>
        /// DeleteAppointmentNotificationBatch
        /// </summary>
        /// <param name="batchId"></param>
        /// <returns>Number of batches deleted</returns>
        [WebMethod(EnableSession = true)]
        public int DeleteAppointmentNotificationBatchForRecall(int batchId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.DeleteAppointmentNotificationBatchForRecall(batchId);
        }

        /// <summary>
        /// DeleteLnkBookingNotification
        /// </summary>
        /// <param name="batchId"></param>
        /// <returns>Number of rows deleted</returns>
        [WebMethod(EnableSession = true)]
        public int DeleteLnkBookingNotificationForRecall(int batchId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.DeleteLnkBookingNotificationForRecall(batchId);
        }

        /// <summary>
        /// DeleteLnkBookingNotification
        /// </summary>
        /// <param name="batchId"></param>
        /// <param name="bookingId"></param>
        /// <returns>Number of rows deleted</returns>
        [WebMethod(EnableSession = true)]
        public int DeleteLnkBookingNotificationForRecall(int batchId, long bookingId) {
            // This overload takes a bookingId as well as the batch id. The overload with batchId
            // alone forwards without a booking id.
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.DeleteLnkBookingNotificationForRecall(batchId, bookingId);
        }

        /// <summary>
        /// GetPlannerDynamicByID
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="plannerId"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public PlannerDS GetPlannerDynamicByID(PlannerDataSelection DS, int plannerId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPlannerDynamicByID(DS, plannerId);
        }

        /// <summary>
        /// Gets the planner dynamic.
        /// </summary>
        /// <param name="DS">The DS.</param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public PlannerDS GetPlannerDynamic(PlannerDataSelection DS) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPlannerDynamic(DS);
        }

        /// <summary>
        /// GetPlannerList
        /// </summary>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public PlannerDS GetPlannerList() {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPlannerList();
        }

        /// <summary>
        /// Saves the planner dynamic.
        /// </summary>
        /// <param name="dataSet">dataset</param>
        [WebMethod(EnableSession = true)]
        public PlannerDS SavePlannerDynamic(PlannerDS dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SavePlannerDynamic(dataSet);
        }
        /// <summary>
        /// GetResourceById
        /// </summary>
        /// <param name="resourceId"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetResourceById(int resourceId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetResourceById(resourceId);
        }

        /// <summary>
        /// GetResourceList
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetResourceList(bool businessresources = true) {
            // The default of true applies only to callers compiled against this class.
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetResourceList(businessresources);
        }

        /// <summary>
        /// GetEmployeeResourceByEmployeeID
        /// </summary>
        /// <param name="employeeID"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetEmployeeResourceByEmployeeID(int employeeID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetEmployeeResourceByEmployeeID(employeeID);
        }

        /// <summary>
        /// GetBusinessResourceByBusinessID
        /// </summary>
        /// <param name="businessID"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetBusinessResourceByBusinessID(int businessID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetBusinessResourceByBusinessID(businessID);
        }

        /// <summary>
        /// GetEmployeeResourceList
        /// </summary>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetEmployeeResourceList() {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetEmployeeResourceList();
        }

        /// <summary>
        /// UpdateResource
        /// </summary>
        /// <param name="dataSet"></param>
        [WebMethod(EnableSession = true)]
        public DataSet UpdateResource(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.UpdateResource(dataSet));
        }

        /// <summary>
        /// Get patient has appointments
        /// </summary>
        /// <param name="actorID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPatientHasAppointments(int actorID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetPatientHasAppointments(actorID));
        }

        /// <summary>
        /// Get patient has appointments
        /// </summary>
        /// <param name="actorID"></param>
        /// <param name="getStartDate"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPatientHasAppointments(int actorID, DateTime getStartDate) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetPatientHasAppointments(actorID, getStartDate));
        }

        /// <summary>
        /// CheckRegisteredAppointments
        /// </summary>
        /// <param name="actorID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet CheckRegisteredAppointments(int actorID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.CheckRegisteredAppointments(actorID));
        }

        /// <summary>
        /// GetFeauterdBookingsWithNoSMSByBusinessID
        /// </summary>
        /// <param name="customerWantsSMS"></param>
        public DataSet GetFeauterdBookingsWithNoSMSByBusinessID(bool customerWantsSMS, int businessID, int patientActorID = -1) {
            // This method has no WebMethod attribute, so ASP.NET does not publish it as a SOAP
            // operation. It can still be called directly on the class.
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetFeauterdBookingsWithNoSMSByBusinessID(customerWantsSMS, businessID, patientActorID);
        }

        /// <summary>
        /// GetBookingForPrint
        /// </summary>
        /// <param name="GetFromDate"></param>
        /// <param name="GetToDate"></param>
        /// <param name="Employee_ID"></param>
        /// <param name="Resources"></param>
        /// <param name="PersonalBookings"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingForPrint(BookingDataSelection DS, DateTime getFromDate, DateTime getToDate, string employee_ID, string resources, bool personalBookings) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetBookingForPrint(DS, getFromDate, getToDate, employee_ID, resources, personalBookings));
        }

        /// <summary>
        /// GetBookingsForRecallCard (by bookingID-alist)
        /// </summary>
        /// <param name="bookingID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingsForRecallCard(List<long> bookingID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetBookingsForRecallCard(bookingID));
        }

        /// <summary>
        /// GetBookingsForRecalCard
        /// </summary>
        /// <param name="ID"></param>
        /// <param name="from"></param>
        /// <param name="to"></param>
        /// <param name="called"></param>
        /// <param name="business"></param>
        /// <param name="employee"></param>
        /// <param name="secondBusinessID"></param>
        /// <param name="batchID"></param>
        /// <param name="delHistory"></param>
        /// <param name="excludeBookings"></param>
        /// <param name="dontCheckRecall"></param>
        /// <param name="alreadySent"></param>
        /// <param name="activeBusiness"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingsForRecallCard(int ID, DateTime from, DateTime to, short called, bool business, bool employee, int secondBusinessID, int batchID, bool delHistory, List<int> excludeBookings, bool dontCheckRecall, bool alreadySent, int activeBusiness) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetBookingsForRecallCard(ID, from, to, called, business, employee, secondBusinessID, batchID, delHistory, excludeBookings, dontCheckRecall, alreadySent, activeBusiness));
        }

        /// <summary>
        /// GetEmployeesOfBookingsByDate
        /// </summary>
        /// <param name="getFromDate"></param>
        /// <param name="getToDate"></param>
        /// <param name="resources"></param>
        [WebMethod(EnableSession = true)]
        [Obsolete]
        public DataSet GetEmployeesOfBookingsByDate(DateTime getFromDate, DateTime getToDate, string resources) {
            // The Obsolete attribute only warns callers that are compiled against this class. The
            // method is still published by WebMethod and still forwards to the scheduler.
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetEmployeesOfBookingsByDate(getFromDate, getToDate, resources));
        }

        /// <summary>
        /// GetAppointments
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetAppointments(int customerID, bool fromToday, bool toToday, bool notToday, System.Collections.ArrayList idList, bool includeSmsStatus = false) {
            // The includeSmsStatus default of false applies only to callers compiled against this
            // class.
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetAppointments(customerID, fromToday, toToday, notToday, idList, includeSmsStatus));
        }

        /// <summary>
        /// Gets the text that will "fill" the Appointment Book if there is no booking.
        /// </summary>
        /// <param name="enterpriseID">The id of the enterprise the user belongs to - null if the user is admin level.</param>
        /// <param name="businessID">The id of the business the user belongs to - null if the user is admin or enterprise level.</param>
        /// <param name="employeeID">The user id if the user is employee (DDS) level - otherwise null.</param>
        /// <returns>A dataset containing one row with texts marked with the given attributes that fits the current user.</returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetAppointmentBookText(int? enterpriseID, int? businessID, int? employeeID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetAppointmentBookText(enterpriseID, businessID, employeeID);
        }

        /// <summary>
        /// GetBookingDynamicById
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="bookingId"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingDynamicById(BookingDataSelection DS, long bookingId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetBookingDynamicById(DS, bookingId));
        }

        /// <summary>
        /// Get Bookings by Ids
        /// </summary>
        /// <param name="bookingIds"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingsById(List<int> bookingIds) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetBookingsById(bookingIds);
        }

        /// <summary>
        /// GetLnkBookingNotificationRecallCard
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetLnkBookingNotificationRecallCard(long bookingId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetLnkBookingNotificationRecallCard(bookingId));
        }

        /// <summary>
        /// GetBookingsByPatient
        /// </summary>
        /// <param name="actorID"></param>
        /// <param name="type"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingsByPatient(int actorID, int type) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetBookingsByPatient(actorID, type);
        }

        /// <summary>
        /// GetBookingsByPatient
        /// </summary>
        /// <param name="actorID"></param>
        /// <param name="type"></param>
        /// <param name="status"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingsByPatient(int actorID, int type, int status) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetBookingsByPatient(actorID, type, status);
        }

        /// <summary>
        /// GetActiveBookingsByPatients
        /// </summary>
        /// <param name="patientIDs"></param>
        /// <param name="fromDate"></param>
        /// <param name="toDate"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetActiveBookingsByPatients(List<int> patientIDs, DateTime fromDate, DateTime toDate) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetActiveBookingsByPatients(patientIDs, fromDate, toDate);
        }

        /// <summary>
        /// GetBookingDynamic
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="GetFromDate"></param>
        /// <param name="GetToDate"></param>
        /// <param name="Employee_ID"></param>
        /// <param name="Resources"></param>
        [WebMethod(EnableSession = true)]
        // 055's frmBooking calls it without the criteria: the normal search, by resource or by employee.
        public DataSet GetBookingDynamic(BookingDataSelection DS, DateTime getFromDate, DateTime getToDate, string employeeID, string resources, OPUS.Main.eBookingSearchCriteria searchCriteria = OPUS.Main.eBookingSearchCriteria.Normal) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            // The last argument is set from the application type: true only when this application
            // runs as the call center and false otherwise. It does not depend on anything the
            // client sends.
            if (OPUS.Global.OpusGlobal.Instance().App.MajorType == OPUS.Main.MajorApplicationType.Call_Center) {
                return ws.GetBookingDynamic(DS, getFromDate, getToDate, employeeID, resources, searchCriteria, true);
            } else {
                return (ws.GetBookingDynamic(DS, getFromDate, getToDate, employeeID, resources, searchCriteria, false));
            }
        }

        /// <summary>
        /// GetBookingDynamicCallcenter
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="GetFromDate"></param>
        /// <param name="GetToDate"></param>
        /// <param name="Resources"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingDynamicCallcenter(BookingDataSelection DS, DateTime getFromDate, DateTime getToDate, string resources, OPUS.Main.eBookingSearchCriteria searchCriteria) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            // Same application-type switch as GetBookingDynamic. The call center flag comes from
            // OpusGlobal, not from the caller.
            if (OPUS.Global.OpusGlobal.Instance().App.MajorType == OPUS.Main.MajorApplicationType.Call_Center) {
                return ws.GetBookingDynamicCallcenter(DS, getFromDate, getToDate, resources, searchCriteria, true);
            } else {
                return (ws.GetBookingDynamicCallcenter(DS, getFromDate, getToDate, resources, searchCriteria, false));
            }
        }

        /// <summary>
        /// Saves the booking dynamic.
        /// </summary>
        /// <param name="dataSet">dataset</param>
        [WebMethod(EnableSession = true)]
        public DataSet SaveBookingDynamic(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SaveBookingDynamic(dataSet);
        }

        /// <summary>
        /// GetAppointmentNotificationBatch
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetAppointmentNotificationBatch(DateTime from, DateTime to, int batchID, int businessID, int employeeID, int userID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetAppointmentNotificationBatch(from, to, batchID, businessID, employeeID, userID));
        }

        /// <summary>
        /// GetAppointmentNotificationBatch
        /// </summary>
        /// <param name="from"></param>
        /// <param name="to"></param>
        /// <param name="batchID"></param>
        /// <param name="businessID"></param>
        /// <param name="employeeID"></param>
        /// <param name="userID"></param>
        /// <param name="excludeBookings"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetAppointmentNotificationBatch(DateTime from, DateTime to, int batchID, int businessID, int employeeID, int userID, List<int> excludeBookings) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetAppointmentNotificationBatch(from, to, batchID, businessID, employeeID, userID, excludeBookings));
        }

        /// <summary>
        /// UpdateBatchPrintForRecalCard
        /// </summary>
        /// <param name="dataset"></param>
        [WebMethod(EnableSession = true)]
        public DataSet UpdateBatchPrintForRecalCard(DataSet dataset) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.UpdateBatchPrintForRecalCard(dataset);
        }

        /// <summary>
        /// UpdateOnlyBatchPrintForRecallCard
        /// </summary>
        /// <param name="dataset"></param>
        [WebMethod(EnableSession = true)]
        public DataSet UpdateOnlyBatchPrintForRecallCard(DataSet dataset) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.UpdateOnlyBatchPrintForRecallCard(dataset);
        }

        /// <summary>
        /// UpdateLnkBookingNotification
        /// </summary>
        /// <param name="dataset"></param>
        [WebMethod(EnableSession = true)]
        public DataSet UpdateLnkBookingNotification(DataSet dataset) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.UpdateLnkBookingNotification(dataset);
        }

        /// <summary>
        /// Gets the book category dataset.
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingCategoryList() {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetBookingCategoryList();
        }

        /// <summary>
        /// Gets the book category dataset.
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetNonCustomerBookingCategoryList() {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetNonCustomerBookingCategoryList();
        }

        /// <summary>
        /// SaveBookingCategoryDynamic
        /// </summary>
        /// <param name="dataSet">dataset</param>
        [WebMethod(EnableSession = true)]
        public DataSet SaveBookingCategoryDynamic(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SaveBookingCategoryDynamic(dataSet);
        }

        /// <summary>
        /// Gets the waiting list category dataset.
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetWaitinglistCategoryList() {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetWaitinglistCategoryList();
        }

        /// <summary>
        /// SaveWaitinglistCategoryDynamic
        /// </summary>
        /// <param name="dataSet">dataset</param>
        [WebMethod(EnableSession = true)]
        public DataSet SaveWaitinglistCategoryDynamic(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SaveWaitinglistCategoryDynamic(dataSet);
        }

        /// <summary>
        /// GetEmployeePlannerDynamicByID
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="employeeid"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetEmployeePlannerDynamicByID(PlannerSettingDataSelection DS, int employeeid) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetEmployeePlannerDynamicByID(DS, employeeid);
        }

        /// <summary>
        /// SavePlannerSettingDynamic
        /// </summary>
        /// <param name="dataSet"></param>
        [WebMethod(EnableSession = true)]
        public DataSet SavePlannerSettingDynamic(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SavePlannerSettingDynamic(dataSet);
        }

        /// <summary>
        /// Update work period
        /// </summary>
        /// <param name="employeeID"></param>
        /// <param name="businessID"></param>
        [WebMethod(EnableSession = true)]
        public void UpdateWorkPeriodNoBusiness(int employeeID, int businessID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.UpdateWorkPeriodNoBusiness(employeeID, businessID);
        }

        /// <summary>
        /// GetBookingModelDynamicByID
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="bookingModelID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingModelDynamicByID(BookingModelDataSelection DS, int bookingModelID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetBookingModelDynamicByID(DS, bookingModelID);
        }

        /// <summary>
        /// GetBookingModelDynamic
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingModelDynamic(BookingModelDataSelection DS) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetBookingModelDynamic(DS);
        }

        /// <summary>
        /// SaveBookingModelDynamic
        /// </summary>
        /// <param name="dataSet"></param>
        [WebMethod(EnableSession = true)]
        public DataSet SaveBookingModelDynamic(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SaveBookingModelDynamic(dataSet);
        }

        /// <summary>
        /// Gets bookingmodels dynamically.
        /// </summary>
        /// <param name="bookingmodelListSelection"></param>
        /// <param name="actors"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingmodelLists(OPUS.Data.Scheduler.BookingmodelListSelection bookingmodelListSelection, List<int> actors) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetBookingmodelLists(bookingmodelListSelection, actors);
        }

        /// <summary>
        /// GetPlannerNoteByID
        /// </summary>
        /// <param name="plannerNoteID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPlannerNoteByID(int plannerNoteID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPlannerNoteByID(plannerNoteID);
        }

        /// <summary>
        /// GetPlannerNoteList
        /// </summary>
        /// <param name="getFromDate"></param>
        /// <param name="getToDate"></param>
        /// <param name="employeeID"></param>
        /// <param name="resources"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPlannerNoteList(DateTime getFromDate, DateTime getToDate, int employeeID, string resources) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPlannerNoteList(getFromDate, getToDate, employeeID, resources);
        }

        /// <summary>
        /// GetPlannerNoteListCallcenter
        /// </summary>
        /// <param name="getFromDate"></param>
        /// <param name="getToDate"></param>
        /// <param name="resources"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPlannerNoteListCallcenter(DateTime getFromDate, DateTime getToDate, string resources) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPlannerNoteListCallcenter(getFromDate, getToDate, resources);
        }

        /// <summary>
        /// SavePlannerNoteDynamic
        /// </summary>
        /// <param name="dataSet"></param>
        [WebMethod(EnableSession = true)]
        public DataSet SavePlannerNoteDynamic(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SavePlannerNoteDynamic(dataSet);
        }

        /// <summary>
        /// GetTodayList
        /// </summary>
        /// <param name="getDate"></param>
        /// <param name="selection"></param>
        /// <param name="actorID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetTodayList(DateTime getDate, int selection, int actorID, bool xrayInfo, bool smsBookingInfo) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetTodayList(getDate, selection, actorID, xrayInfo, smsBookingInfo);
        }

        /// <summary>
        /// Gets the data for search free booking.
        /// </summary>
        /// <param name="from">from.</param>
        /// <param name="to">to.</param>
        [WebMethod(EnableSession = true)]
        public DataSet GetDataForSearchFreeBooking(DateTime from, DateTime to, int excludeBookingID, int EmployeeID, int ResourceID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetDataForSearchFreeBooking(from, to, excludeBookingID, EmployeeID, ResourceID);
        }

        /// <summary>
        /// Gets the data for search free booking.
        /// </summary>
        /// <param name="from">from.</param>
        /// <param name="to">to.</param>
        /// <param name="excludeBookingID">ID of excluded Booking</param>
        /// <param name="EmployeeID">Filter with Employees</param>
        /// <param name="ResourceID">Filter with Resources</param>
        [WebMethod(EnableSession = true)]
        public DataSet GetDataForSearchFreeBooking(DateTime from, DateTime to, long excludeBookingID, string EmployeeID, string ResourceID) {
            // The two GetDataForSearchFreeBooking overloads differ only in the types of the
            // excluded booking id and the employee and resource filters, one taking int values and
            // the other taking long and string. Each forwards to the scheduler overload with the
            // same types.
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetDataForSearchFreeBooking(from, to, excludeBookingID, EmployeeID, ResourceID);
        }

        /// <summary>
        /// Gets the schema batch list.
        /// </summary>
        /// <param name="employeeID">The employee ID.</param>
        [WebMethod(EnableSession = true)]
        public DataSet GetSchemaBatchList(int employeeID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetSchemaBatchList(employeeID);
        }

        /// <summary>
        /// Set timebook preblocks as deleted
        /// </summary>
        /// <param name="userId"></param>
        /// <param name="employeeId"></param>
        /// <param name="opusWeek"></param>
        /// <param name="resource"></param>
        /// <param name="businessId"></param>
        /// <returns></returns>
        [WebMethod(EnableSession = true)]
        public int SetTimebookPreblocksAsDeleted(int userId, int employeeId, string opusWeek, string resource, int businessId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SetTimebookPreblocksAsDeleted(userId, employeeId, opusWeek, resource, businessId);
        }

        /// <summary>
        /// Deletes the schema batch list. Ie: all deleted work periods.
        /// </summary>
        /// <param name="employeeID">The employee ID.</param>
        [WebMethod(EnableSession = true)]
        public void DeleteSchemaBatchList(int employeeID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.DeleteSchemaBatchList(employeeID);
        }

        /// <summary>
        /// GetIfExistWorkPeriodByEmployeeID
        /// </summary>
        /// <param name="employee_ID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetIfExistWorkPeriodByEmployeeID(int employee_ID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetIfExistWorkPeriodByEmployeeID(employee_ID);
        }

        /// <summary>
        /// GetDeletedWorkPeriodBySchemaBatchID
        /// </summary>
        /// <param name="schemaBatchID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetDeletedWorkPeriodBySchemaBatchID(int schemaBatchID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetDeletedWorkPeriodBySchemaBatchID(schemaBatchID);
        }

        /// <summary>
        /// RecreateSchemaBatch
        /// </summary>
        /// <param name="schemaBatchID"></param>
        [WebMethod(EnableSession = true)]
        public void RecreateSchemaBatch(int schemaBatchID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.RecreateSchemaBatch(schemaBatchID);
        }

        /// <summary>
        /// GetEmployeeWorkPeriodEnd
        /// </summary>
        /// <param name="employeeID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetEmployeeWorkPeriodEnd(int employeeID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetEmployeeWorkPeriodEnd(employeeID);
        }

        /// <summary>
        /// DeleteWorkPeriodByOpusWeek
        /// </summary>
        /// <param name="createSchemaBatch"></param>
        /// <param name="user_ID"></param>
        /// <param name="employee_ID"></param>
        /// <param name="opusWeek"></param>
        /// <param name="resource"></param>
        /// <param name="bus_id"></param>
        [WebMethod(EnableSession = true)]
        public void DeleteWorkPeriodByOpusWeek(bool createSchemaBatch, int user_ID, int employee_ID, string opusWeek, string resource, string bus_id, bool keepPreblock) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.DeleteWorkPeriodByOpusWeek(createSchemaBatch, user_ID, employee_ID, opusWeek, resource, bus_id, keepPreblock);
        }

        /// <summary>
        /// Delete Preblock Serie
        /// </summary>
        /// <param name="ID"></param>
        [WebMethod(EnableSession = true)]
        public void DeletePreblockSerie(long ID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.DeletePreblockSerie(ID);
        }

        /// <summary>
        /// GetWorkPeriodDynamic
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="getFromDate"></param>
        /// <param name="getToDate"></param>
        /// <param name="employeeID"></param>
        /// <param name="resources"></param>
        /// <param name="noOfDays"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetWorkPeriodDynamic(WorkPeriodDataSelection DS, DateTime getFromDate, DateTime getToDate, string employeeID, string resources, int noOfDays) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetWorkPeriodDynamic(DS, getFromDate, getToDate, employeeID, resources, noOfDays);
        }

        /// <summary>
        /// Gets the work period dynamic CALLCENTER.
        /// </summary>
        /// <param name="DS">The DS.</param>
        /// <param name="getFromDate">The get from date.</param>
        /// <param name="getToDate">The get to date.</param>
        /// <param name="resources">The resources.</param>
        [WebMethod(EnableSession = true)]
        public DataSet GetWorkPeriodDynamicCallcenter(WorkPeriodDataSelection DS, DateTime getFromDate, DateTime getToDate, string resources, int noOfDays) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetWorkPeriodDynamicCallcenter(DS, getFromDate, getToDate, resources, noOfDays);
        }

        /// <summary>
        /// GetWorkPeriodDynamicByID
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="workPeriodID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetWorkPeriodDynamicByID(WorkPeriodDataSelection DS, long workPeriodID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetWorkPeriodDynamicByID(DS, workPeriodID);
        }

        /// <summary>
        /// Gets the work day list.
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetWorkDayList(DateTime getFromDate, int employeeID, string resources, int noOfDays) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return (ws.GetWorkDayList(getFromDate, employeeID, resources, noOfDays));
        }

        /// <summary>
        /// Saves the work period dynamic.
        /// </summary>
        /// <param name="dataSet">dataset</param>
        [WebMethod(EnableSession = true)]
        public DataSet SaveWorkPeriodDynamic(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SaveWorkPeriodDynamic(dataSet);
        }

        /// <summary>
        /// Update waiting list provider
        /// </summary>
        /// <param name="oldBusID"></param>
        /// <param name="oldEmpID"></param>
        /// <param name="newBusID"></param>
        /// <param name="newEmpID"></param>
        [WebMethod(EnableSession = true)]
        public int MoveWaitingListProvider(int oldBusID, int oldEmpID, int newBusID, int newEmpID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.MoveWaitingListProvider(oldBusID, oldEmpID, newBusID, newEmpID);
        }

        /// <summary>
        /// GetWaitingListStatisticDynamic
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetWaitingListStatisticDynamic() {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetWaitingListStatisticDynamic();
        }

        /// <summary>
        /// GetWaitingListByHelthGroup.
        /// </summary>
        /// <param name="from"></param>
        /// <param name="to"></param>
        /// <param name="birthDateTo"></param>
        /// <param name="healthGroup"></param>
        /// <param name="strClass"></param>
        /// <param name="businessID"></param>
        /// <param name="providerID"></param>
        /// <param name="absentee"></param>
        /// <param name="canceled"></param>
        /// <param name="adultGroup"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetWaitingListByHelthGroup(DateTime from, DateTime to, DateTime birthDateTo, DateTime birthDateFrom, string healthGroup, string strClass, int businessID, int providerID, bool absentee, bool canceled, string adultGroup) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            // The scheduler takes birthDateFrom before birthDateTo, which is the reverse of this
            // method's parameter order. If either signature is reordered, the call must be kept
            // matched, or the two dates will swap silently because both are DateTime.
            return ws.GetWaitingListByHelthGroup(from, to, birthDateFrom, birthDateTo, healthGroup, strClass, businessID, providerID, absentee, canceled, adultGroup);
        }

        /// <summary>
        /// GetWaitingList.
        /// </summary>
        /// <param name="from"></param>
        /// <param name="to"></param>
        /// <param name="birthDateTo"></param>
        /// <param name="businessID"></param>
        /// <param name="providerID"></param>
        /// <param name="absentee"></param>
        /// <param name="canceled"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetWaitingList(DateTime from, DateTime to, DateTime birthDateTo, DateTime birthDateFrom, int businessID, int providerID, bool absentee, bool canceled) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            // Same swap as GetWaitingListByHelthGroup: the call passes birthDateFrom before
            // birthDateTo.
            return ws.GetWaitingList(from, to, birthDateFrom, birthDateTo, businessID, providerID, absentee, canceled);
        }

        /// <summary>
        /// GetGhostBookingByID
        /// </summary>
        /// <param name="ghostBookingID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetGhostBookingByID(int ghostBookingID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetGhostBookingByID(ghostBookingID);
        }

        /// <summary>
        /// GetGhostBookingDynamic
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="business_ID"></param>
        /// <param name="employee_ID"></param>
        /// <param name="patient_ID"></param>
        /// <param name="onlyActivePatients"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetGhostBookingDynamic(WaitingListDataSelection DS, int business_ID, int employee_ID, int patient_ID, bool onlyActivePatients) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetGhostBookingDynamic(DS, business_ID, employee_ID, patient_ID, onlyActivePatients);
        }

        /// <summary>
        /// GetGhostBookingDynamic in the form 055's SchedulerUI.GetWaitingList calls it (another version's parameter
        /// showPatientAccompanyingPerson, false there): this version's procedure lists the patient's own entries only,
        /// so the flag adds no rows.
        /// </summary>
        public DataSet GetGhostBookingDynamic(WaitingListDataSelection DS, int business_ID, int employee_ID, int patient_ID, bool onlyActivePatients = false, bool showPatientAccompanyingPerson = false) {
            return GetGhostBookingDynamic(DS, business_ID, employee_ID, patient_ID, onlyActivePatients);
        }

        /// <summary>
        /// UpdateWaitingListNote
        /// </summary>
        /// <param name="ghostBookingID"></param>
        /// <param name="note"></param>
        [WebMethod(EnableSession = true)]
        public void UpdateWaitingListNote(int ghostBookingID, string note) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.UpdateWaitingListNote(ghostBookingID, note);
        }

        /// <summary>
        /// The Update waiting list hidden.
        /// </summary>
        /// <param name="ghostBookingID"></param>
        /// <param name="hidden"></param>
        [WebMethod(EnableSession = true)]
        public void UpdateWaitingListHidden(int ghostBookingID, int hidden) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.UpdateWaitingListHidden(ghostBookingID, hidden);
        }


        /// <summary>
        /// DeleteFromWaitingList
        /// </summary>
        /// <param name="ghostBookingID"></param>
        /// <param name="deleteRecord"></param>
        [WebMethod(EnableSession = true)]
        public void DeleteFromWaitingList(int ghostBookingID, bool deleteRecord) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.DeleteFromWaitingList(ghostBookingID, deleteRecord);
        }

        /// <summary>
        /// DeleteQuickCallSystemFromWaitingListByBookingID
        /// </summary>
        /// <param name="bookingID"></param>
        /// <param name="deleteRecord"></param>
        [WebMethod(EnableSession = true)]
        public void DeleteQuickCallSystemFromWaitingListByBookingID(long bookingID, bool deleteRecord) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.DeleteQuickCallSystemFromWaitingListByBookingID(bookingID, deleteRecord);
        }

        /// <summary>
        /// SaveWaitingListDynamic
        /// </summary>
        /// <param name="dataSet"></param>
        [WebMethod(EnableSession = true)]
        public DataSet SaveWaitingListDynamic(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SaveWaitingListDynamic(dataSet);
        }

        /// <summary>
        /// Gets the booking movings for a given original bookin id.
        /// </summary>
        /// <param name="originalBookingId">ID of booking.</param>
        /// <returns>A Dataset containing the father of all available Bookings and all pertinent informations on them.</returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetBookingHistoryByOriginalBookingId(int originalBookingId) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetBookingHistoryByOriginalBookingId(originalBookingId);
        }

        /// <summary>
        /// GetPreblockModelDynamic
        /// </summary>
        /// <param name="DS"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPreblockModelDynamic(PreblockModelDataSelection DS) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPreblockModelDynamic(DS);
        }

        /// <summary>
        /// SavePreblockModelDynamic
        /// </summary>
        /// <param name="dataSet"></param>
        [WebMethod(EnableSession = true)]
        public DataSet SavePreblockModelDynamic(DataSet dataSet) {
            // The object initializer sets LoginInfo before SavePreblockModelDynamic runs, so this
            // line keeps the same order as the two-line form used elsewhere.
            return (new Scheduler() { LoginInfo = LoginInfo }).SavePreblockModelDynamic(dataSet);
        }

        /// <summary>
        /// Gets the preblockmodel dynamically.
        /// </summary>
        /// <param name="preblockListSelection"></param>
        /// <param name="actors"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPreblockmodelLists(OPUS.Data.Scheduler.PreblockmodelListSelection preblockListSelection, List<int> actors) {
            // Object initializer form. LoginInfo is assigned before the call.
            return (new Scheduler() { LoginInfo = LoginInfo }).GetPreblockmodelLists(preblockListSelection, actors);
        }

        /// <summary>
        /// GetPreblockDynamicByID
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="preblockID"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPreblockDynamicByID(PreblockDataSelection DS, long preblockID) {
            return (new Scheduler() { LoginInfo = LoginInfo }).GetPreblockDynamicByID(DS, preblockID);
        }

        /// <summary>
        /// Gets the preblock dynamicview.
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetPreblockDynamic(DateTime getFromDate, string preblockName, int employeeId) {
            // Object initializer form. LoginInfo is assigned before the call.
            return new Scheduler() { LoginInfo = LoginInfo }.GetPreblockDynamic(getFromDate, preblockName, employeeId);
        }

        /// <summary>
        /// GetPreblockNameDistinct
        /// </summary>
        /// <param name="getFromDate"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPreblockNameDistinct(DateTime getFromDate) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPreblockNameDistinct(getFromDate);
        }

        /// <summary>
        /// Gets the preblock dynamic.
        /// </summary>
        /// <param name="DS">The DS.</param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPreblockDynamic(PreblockDataSelection DS, DateTime getFromDate, DateTime getToDate, int employeeID, string resources) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPreblockDynamic(DS, getFromDate, getToDate, employeeID, resources);
        }

        /// <summary>
        /// GetPreblockDynamicCallcenter
        /// </summary>
        /// <param name="DS"></param>
        /// <param name="getFromDate"></param>
        /// <param name="getToDate"></param>
        /// <param name="resources"></param>
        [WebMethod(EnableSession = true)]
        public DataSet GetPreblockDynamicCallcenter(PreblockDataSelection DS, DateTime getFromDate, DateTime getToDate, string resources) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPreblockDynamicCallcenter(DS, getFromDate, getToDate, resources);
        }

        /// <summary>
        /// SavePreblockDynamic
        /// </summary>
        /// <param name="dataSet"></param>
        [WebMethod(EnableSession = true)]
        public DataSet SavePreblockDynamic(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.SavePreblockDynamic(dataSet);
        }

        /// <summary>
        /// Update Preblocks In Appointment Book
        /// </summary>
        /// <param name="sourcePreblockId"></param>
        /// <param name="updatedPreblockIds"></param>
        [WebMethod(EnableSession = true)]
        public void UpdatePreblocksInAppointmentBook(int sourcePreblockId, List<int> updatedPreblockIds) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            ws.UpdatePreblocksInAppointmentBook(sourcePreblockId, updatedPreblockIds);
        }

        /// <summary>
        /// Gets the pre def booking text instance.
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet GetEmptyPreDefBookingText() {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetEmptyPreDefBookingText();
        }

        /// <summary>
        /// Gets the text that will "fill" the Appointment Book if there is no booking.
        /// </summary>
        /// <param name="enterpriseID">The id of the enterprise the user belongs to - null if the user is admin level.</param>
        /// <param name="businessID">The id of the business the user belongs to - null if the user is admin or enterprise level.</param>
        /// <param name="employeeID">The user id if the user is employee (DDS) level - otherwise null.</param>
        /// <returns>A dataset containing one row with texts marked with the given attributes that fits the current user.</returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetPreDefBookingText(PreDefBookingTextSelection preDefBookingTextSelection, PreDefBookingTextView preDefBookingTextView, int? enterpriseID, int? businessID, int? employeeID) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPreDefBookingText(preDefBookingTextSelection, preDefBookingTextView, enterpriseID, businessID, employeeID);
        }

        /// <summary>
        /// Gets all texts in use by the system for a user.
        /// </summary>
        /// <returns>A dataset containing all texts marked with the given attributes that fits the current user.</returns>
        [WebMethod(EnableSession = true)]
        public DataSet GetPreDefBookingTexts(PreDefBookingTextSelection preDefBookingTextSelection, int actorID, List<int> BusinessList) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetPreDefBookingTexts(preDefBookingTextSelection, actorID, BusinessList);
        }

        /// <summary>
        /// Update Pre Def Booking Text
        /// </summary>
        /// <param name="dataSet"></param>
        [WebMethod(EnableSession = true)]
        public DataSet UpdatePreDefBookingText(DataSet dataSet) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.UpdatePreDefBookingText(dataSet);
        }

        /// <summary>
        /// Total hours are taken from the scheduler's GetTotalHours. The web-facing name starts
        /// with a lower-case letter, and clients bind to that name, so renaming it changes the
        /// published operation.
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet getTotalHours(int entID, int busID, int empID, ActorSelection sel, DateTime from, DateTime to) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.GetTotalHours(entID, busID, empID, sel, from, to);
        }

        /// <summary>
        /// Forwards the hours per booking category for the given enterprise, business and employee
        /// ids and date range.
        /// </summary>
        [WebMethod(EnableSession = true)]
        public DataSet getHoursPerBookingCategory(int entID, int busID, int empID, ActorSelection sel, DateTime from, DateTime to) {
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.getHoursPerBookingCategory(entID, busID, empID, sel, from, to);
        }

        //Reports
        [WebMethod(EnableSession = true)]
        public DataSet getHoursPerFinishedCategory(int entID, int busID, int empID, int businessLicenseId, ActorSelection sel, List<int> schoolID, List<string> schoolDistrictArea, DateTime from, DateTime to, bool isNorwayPublicSector, List<int> homeID, List<int> sectionID, List<int> patientGroupID)
        {
            // All list filters are passed through unchanged, in the same order as the parameters.
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.getHoursPerFinishedCategory(entID, busID, empID, businessLicenseId, sel, schoolID, schoolDistrictArea, from, to, isNorwayPublicSector, homeID, sectionID, patientGroupID);
        }

        [WebMethod(EnableSession = true)]
        public DataSet getAbsenteeTreatmentHours(int entID, int busID, int empID, ActorSelection sel, List<int> schoolID, List<string> schoolDistrictArea, DateTime from, DateTime to, bool isNorwayPublicSector, List<int> homeID, List<int> sectionID, List<int> patientGroupID)
        {
            // Same filter set as getHoursPerFinishedCategory except that businessLicenseId is not
            // passed.
            Scheduler ws = new Scheduler();
            ws.LoginInfo = LoginInfo;
            return ws.getAbsenteeTreatmentHours(entID, busID, empID, sel, schoolID, schoolDistrictArea, from, to, isNorwayPublicSector, homeID, sectionID, patientGroupID);
        }
    }
}
