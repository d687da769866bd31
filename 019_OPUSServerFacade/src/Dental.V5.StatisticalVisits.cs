/*
 * Exposes version-5 dental server operations as thin wrappers over data-access objects: each
 * method creates a fresh fetcher or modifier, and each fetcher receives this facade's LoginInfo
 * before the call. Claim lookups, statistical visit reads and deletes, and pre-assessment checks
 * pass their arguments through unchanged and return the data-access result. Only
 * GetFK32005ByClaimID_V5 catches exceptions; the rest let failures reach the caller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.DataAccess.General;
using System.Data;
using System.Diagnostics;
using OPUS.DataAccess.Dental;
using OPUS.Main;
using System.Data.SqlClient;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        #region TandenCreate...


        #endregion

        #region TandenSave...





        #endregion

        #region TestRoundTrip and TestConnectivity



        #endregion

        #region CheckPatients


        #endregion

        #region GetMessage




        #endregion

        #region ...exchageRequests...

        #region Get...








        #endregion


        #region Get from DBTables...




















        #endregion

        #region Process...



        #endregion

        #region Get...





        #endregion


        /// <summary>
        /// Returns the data set from the fetcher's V3 claim query, so the V5 entry point adds no
        /// filtering of its own.
        /// </summary>
        public DataSet GetClaimInfoByID_V5(int SeClaimMessageID, int fkActorID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            return fetcher.GetClaimInfoByID_V3(SeClaimMessageID, fkActorID);
        }

        public DateTime GetLastTreatmentDate_V5(int SeClaimMessageID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            return fetcher.GetLastTreatmentDate(SeClaimMessageID);
        }


        #endregion





        #region StatisticalVisit...




        /// <summary>
        /// The clinic ID string is forwarded as is, with no trimming or null check at this level.
        /// </summary>
        public DataSet GetStatisticalVisits_V5(string clinicID)
        {

            StatisticalFetcher fetcher = new StatisticalFetcher();
            fetcher.LoginInfo = LoginInfo;
            return fetcher.GetStatisticalVisits(clinicID);

        }

        public DataSet GetStatisticalVisitsToSubmit_V5(int seStatisticalVisit_ID)
        {

            StatisticalFetcher fetcher = new StatisticalFetcher();
            fetcher.LoginInfo = LoginInfo;
            return fetcher.GetStatisticalVisitsToSubmit(seStatisticalVisit_ID);

        }

        /// <summary>
        /// Takes no arguments, so the modifier alone decides which visits are marked, and unlike
        /// the fetchers it is used without LoginInfo.
        /// </summary>
        public void SetSubmittedStatisticalVisitAsDeleted_V5()
        {
            StatisticalModifier modifier = new StatisticalModifier();
            modifier.SetSubmittedStatisticalVisitAsDeleted();
        }


        /// <summary>
        /// Deletes the record's treatments first and the visit second, both by the same ID; if the
        /// first call throws, the visit row is left in place.
        /// </summary>
        public void DeleteStatisticalVisitTreatmentByRecordID_V5(int recordID)
        {
            StatisticalModifier modifier = new StatisticalModifier();
            modifier.DeleteStatisticalVisitTreatmentsByRecordID(recordID);
            modifier.DeleteStatisticalVisitByRecordID(recordID);
        }



        #endregion

        #region Get...

        public DataSet GetFK32005ByClaimID_V5(string contractID, int fkActorID) {
            try
            {
                RecordFetcher fetcher = new RecordFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetFK32005ByClaimID_V3(contractID, fkActorID);
            }
            catch (Exception x)
            {
                // Once HandleError has dealt with the exception, null is returned instead of a
                // data set, so callers must check for null rather than catch.
                HandleError(x);

                return null;
            }
        }
        #endregion




        /// <summary>
        /// The ids string is passed unparsed, and the true or false answer comes straight from the
        /// fetcher.
        /// </summary>
        public bool CheckHasBeenPreAssessment_V5(string ids)
        {
            RecordFetcher fetcher = new RecordFetcher();
            fetcher.LoginInfo = LoginInfo;
            return fetcher.CheckHasBeenPreAssessment(ids);
        }





    }
}
