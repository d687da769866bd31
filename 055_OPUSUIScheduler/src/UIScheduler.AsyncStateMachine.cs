/*
 * Runs free-booking searches for a recall row and holds the state of an async scheduler operation
 * that yields TimeSlots. Each search method of ar reads RecallGUID and BookingCategory_GUID from
 * drP and passes them, with the employee, resource and recall limits on ea, to
 * ea.dz.SearchFreeBlockWithConditions, returning its Booking. The three searches differ only in
 * start date, business ID and final flag. The struct at keeps the caller's arguments, a TimeSlots
 * builder and an enumerator with its current rows.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Threading;
using System.Windows.Forms;
using System.Data;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Scheduler;
using OPUS.UI.Main;
using OPUS.Data.Main;
using OPUS.UI.Special;
using OPUS.Data.BusinessLogic;


namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// A class for viewing the scheduler.
    /// </summary>
    public partial class UIScheduler : BaseUI
    {
        private sealed partial class ar
        {
            /// <summary>
            /// Searches the whole window from ea.searchFromDate to ea.searchToDate, with the active
            /// business's ActorID as business ID and false as the last argument. The cast to Actor
            /// throws if ActiveBusiness is another type.
            /// </summary>
            internal Booking ec()
            {
                return ea.dz.SearchFreeBlockWithConditions(ea.parentForm, ea.searchFromDate, ea.searchToDate,
                     _duration, ea._employee, ea._resource, _strPride,
                     ea.dsDataForSearchFreeBooking, ea._minimumMinutes, ea._maxRecalls, ea._maxOverrideRecalls, ea._countRecalls, ea._lastRecallDateSet,
                     ea.dz._patientRecallDesires,
                     ((Actor)OPUS.Global.OpusGlobal.Instance().ActiveBusiness).ActorID.ToString(), drP["RecallGUID"].ToString(), drP["BookingCategory_GUID"].ToString(), false);
            }

            /// <summary>
            /// Starts at ea._searchBooking.Date plus one minute, so a booking at 09:00 gives a
            /// start of 09:01. Unlike ec and ee, it takes the business ID from the row's
            /// RecallBusinessID and passes ea.recallOtherEmployee as the last argument.
            /// </summary>
            internal Booking ed()
            {
                return ea.dz.SearchFreeBlockWithConditions(ea.parentForm, ea._searchBooking.Date.AddMinutes(1), ea.searchToDate, _duration,
                        ea._employee, ea._resource, _strPride,
                        ea.dsDataForSearchFreeBooking, ea._minimumMinutes,
                        ea._maxRecalls, ea._maxOverrideRecalls, ea._countRecalls, ea._lastRecallDateSet,
                     ea.dz._patientRecallDesires,
                        drP["RecallBusinessID"].ToString(), drP["RecallGUID"].ToString(), drP["BookingCategory_GUID"].ToString(), ea.recallOtherEmployee);
            }

            /// <summary>
            /// Uses the same start as ed, but takes the business ID and false flag as ec does.
            /// </summary>
            internal Booking ee()
            {
                return (ea.dz.SearchFreeBlockWithConditions(ea.parentForm, ea._searchBooking.Date.AddMinutes(1), ea.searchToDate, _duration, ea._employee,
                   ea._resource, _strPride, ea.dsDataForSearchFreeBooking, ea._minimumMinutes,
                   ea._maxRecalls, ea._maxOverrideRecalls, ea._countRecalls, ea._lastRecallDateSet,
                     ea.dz._patientRecallDesires,
                   ((Actor)OPUS.Global.OpusGlobal.Instance().ActiveBusiness).ActorID.ToString(), drP["RecallGUID"].ToString(), drP["BookingCategory_GUID"].ToString(), false));
            }
        }

        [System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Auto)]
        private partial struct at : System.Runtime.CompilerServices.IAsyncStateMachine
        {
            public int ef;
            /// <summary>
            /// Completes the TimeSlots task handed back to the caller.
            /// </summary>
            public System.Runtime.CompilerServices.AsyncTaskMethodBuilder<TimeSlots> eg;
            public UIScheduler eh;
            public Form parentForm;
            public DateTime searchFromDate;
            public DateTime searchToDate;
            public bool recallOtherEmployee;
            public bool assignSpecial;
            public DataView dvRecall;
            public ProgressBar progBar;
            public bool sendToUnverifiedGuardians;
            public int employeeID;
            private aq ei;
            public int duration;
            public DataRow bookingModel;
            public bool overrideMaxNoOfRecallsPerDay;
            public CancellationToken ct;
            private ar ej;
            public string recallBatch_GUID;
            public string bookingCategoryGUID;
            private int ek;
            private DataSet el;
            private int em;
            private int en;
            private bool ep;
            private bool eq;
            private SMS er;
            private DataSet es;
            /// <summary>
            /// The enumerator and current rows are fields so they survive suspension at an await.
            /// </summary>
            private IEnumerator et;
            private DataRow eu;
            private int ev;
            private DataRowView ew;
            /// <summary>
            /// Holds the pending Booking awaiter while the machine is suspended.
            /// </summary>
            private System.Runtime.CompilerServices.TaskAwaiter<Booking> ex;
        }
    }
}
