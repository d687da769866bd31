/*
 * Exposes county data operations by passing each call and its arguments unchanged to one
 * CountyAccessor, returning its DataSets or, for saving an invoice note, nothing.
 */
using System;
using System.Web;
using System.Data;
using OPUS.BusinessLogic.DA.ADO;

namespace OPUS.BusinessLogic.Controllers
{
    public class CountyController
    {
        /// <summary>
        /// Created with the controller and shared by all its methods; the controller keeps no other
        /// state, so its calls need no set order.
        /// </summary>
        private CountyAccessor _dataAccessor = new CountyAccessor();

        /// <summary>
        /// Returns  regular expression setting for county actor.
        /// </summary>
        /// <param name="countyActorID">ID for county actor. </param>
        public DataSet GetCountyRegExSetting(int countyActorID)
        {
            return _dataAccessor.GetCountyRegSettings(countyActorID);
        }

        public DataSet GetAllCountyActors()
        {
            try
            {
                return _dataAccessor.GetAllCountyActors();
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public DataSet GetCountySettings()
        {
            return _dataAccessor.GetCountySettings();
        }

        /// <summary>
        /// No checks on the IDs or the date range happen here, so the accessor alone decides what
        /// these inputs return.
        /// </summary>
        public DataSet GetCountyInvoiceData(int busID, int empID, int countyID, DateTime fromDate, DateTime toDate)
        {
            return _dataAccessor.GetCountyInvoiceData(busID, empID, countyID, fromDate, toDate);
        }

        public void SaveCountyInvoiceNote(int JournalRowID, string note)
        {
            _dataAccessor.SaveCountyInvoiceNote(JournalRowID, note);
        }
    }
}
