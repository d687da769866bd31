/*
 * Runs a free-block search for a recall booking by calling SearchFreeBlockWithConditions on ea.dz,
 * in three variants that share most arguments. Each one passes the search window, _duration,
 * employee, resource, _strPride, the search dataset, the recall limits and counters, and the
 * recall and booking-category GUIDs read from drP. The variants differ only in the start date, the
 * business ID they pass and the final boolean argument. Each method returns the result of that
 * call unchanged.
 */
#region Using Directives

using System.Data;
using System.Data.SqlClient;
using System.Resources;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinToolTip;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Original;
using OPUS.Service;
using Infragistics.Win.UltraWinEditors;
using DataRow = OPUS.BusinessLogic.DataRow;

#endregion



namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : OPUS.UI.General.BaseUI
    {
        private sealed partial class ar
        {
            /// <summary>
            /// Searches from searchFromDate, passing the active business's ActorID and false as the
            /// last argument; the cast to Actor throws if the active business is not an Actor.
            /// </summary>
            internal Booking ec()
            {
                return ea.dz.SearchFreeBlockWithConditions(
                    ea.parentForm,
                    ea.searchFromDate,
                    ea.searchToDate,
                    _duration,
                    ea._employee,
                    ea._resource,
                    _strPride,
                    ea.dsDataForSearchFreeBooking,
                    ea._minimumMinutes,
                    ea._maxRecalls,
                    ea._maxOverrideRecalls,
                    ea._countRecalls,
                    ea._lastRecallDateSet,
                    ea.dz._patientRecallDesires,
                    ((Actor)OpusGlobal.Instance().ActiveBusiness).ActorID.ToString(),
                    drP["RecallGUID"].ToString(),
                    drP["BookingCategory_GUID"].ToString(),
                    false);
            }

            /// <summary>
            /// Takes the business ID from drP's RecallBusinessID column rather than the active
            /// business, and passes ea.recallOtherEmployee as the final argument.
            /// </summary>
            internal Booking ed()
            {
                // The window starts one minute after _searchBooking's date, so a booking at 09:00
                // makes the search begin at 09:01.
                return ea.dz.SearchFreeBlockWithConditions(
                    ea.parentForm,
                    ea._searchBooking.Date.AddMinutes(1d),
                    ea.searchToDate,
                    _duration,
                    ea._employee,
                    ea._resource,
                    _strPride,
                    ea.dsDataForSearchFreeBooking,
                    ea._minimumMinutes,
                    ea._maxRecalls,
                    ea._maxOverrideRecalls,
                    ea._countRecalls,
                    ea._lastRecallDateSet,
                    ea.dz._patientRecallDesires,
                    drP["RecallBusinessID"].ToString(),
                    drP["RecallGUID"].ToString(),
                    drP["BookingCategory_GUID"].ToString(),
                    ea.recallOtherEmployee);
            }

            /// <summary>
            /// Pairs ed's start date with ec's active-business ActorID and false flag.
            /// </summary>
            internal Booking ee()
            {
                return ea.dz.SearchFreeBlockWithConditions(
                    ea.parentForm,
                    ea._searchBooking.Date.AddMinutes(1d),
                    ea.searchToDate,
                    _duration,
                    ea._employee,
                    ea._resource,
                    _strPride,
                    ea.dsDataForSearchFreeBooking,
                    ea._minimumMinutes,
                    ea._maxRecalls,
                    ea._maxOverrideRecalls,
                    ea._countRecalls,
                    ea._lastRecallDateSet,
                    ea.dz._patientRecallDesires,
                    ((Actor)OpusGlobal.Instance().ActiveBusiness).ActorID.ToString(),
                    drP["RecallGUID"].ToString(),
                    drP["BookingCategory_GUID"].ToString(),
                    false);
            }
        }
    }
}
