/*
 * Server facade methods for dental claims, statistical visits and pre-assessment checks that hand
 * each call to a data-access object and return its result unchanged. The fetcher-based methods
 * first copy this facade's LoginInfo onto a new fetcher, then delegate, several of them to a V3 or
 * unversioned method. The StatisticalModifier methods set no LoginInfo. Only
 * GetFK32005ByClaimID_V4 catches exceptions.
 */
using System;
using System.Data;
using System.Xml.Serialization;
using System.Collections.Generic;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Dental;
using OPUS.Main;
using Rallavik.BusinessLogic;
using System.Data.SqlClient;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
            {












 















            public DataSet GetClaimInfoByID_V4(int SeClaimMessageID, int fkActorID)
            {
                TandenFetcher tfetcher = new TandenFetcher();
                // LoginInfo is assigned before the fetch so the fetcher works with the same caller
                // as this facade.
                tfetcher.LoginInfo = this.LoginInfo;

                return tfetcher.GetClaimInfoByID_V3(SeClaimMessageID, fkActorID);
            }

            public DateTime GetLastTreatmentDate_V4(int SeClaimMessageID)
            {
                TandenFetcher tfetcher = new TandenFetcher();
                tfetcher.LoginInfo = this.LoginInfo;

                return tfetcher.GetLastTreatmentDate(SeClaimMessageID);
            }










            public DataSet GetStatisticalVisits_V4(string clinicID)
            {
                StatisticalFetcher sf = new StatisticalFetcher();
                sf.LoginInfo = this.LoginInfo;
                return sf.GetStatisticalVisits(clinicID);
            }

            public DataSet GetStatisticalVisitsToSubmit_V4(int seStatisticalVisit_ID)
            {
                StatisticalFetcher sf = new StatisticalFetcher();
                sf.LoginInfo = this.LoginInfo;
                return sf.GetStatisticalVisitsToSubmit(seStatisticalVisit_ID);
            }

            /// <summary>
            /// Takes no arguments, so which submitted visits are marked deleted is decided entirely
            /// inside StatisticalModifier.
            /// </summary>
            public void SetSubmittedStatisticalVisitAsDeleted_V4()
            {
                StatisticalModifier sm = new StatisticalModifier();
                sm.SetSubmittedStatisticalVisitAsDeleted();
            }

            public void DeleteStatisticalVisitTreatmentByRecordID_V4(int recordID)
            {
                StatisticalModifier sm = new StatisticalModifier();
                // Treatment rows for the record go first and the visit row second, both keyed by
                // the same recordID.
                sm.DeleteStatisticalVisitTreatmentsByRecordID(recordID);
                sm.DeleteStatisticalVisitByRecordID(recordID);
            }


            public DataSet GetFK32005ByClaimID_V4(string contractID, int fkActorID)
            {
                try
                {
                    RecordFetcher rf = new RecordFetcher();
                    rf.LoginInfo = this.LoginInfo;

                    return rf.GetFK32005ByClaimID_V3(contractID, fkActorID);
                }
                catch (Exception ex)
                {
                    // After HandleError the method returns null instead of rethrowing, so callers
                    // must check for null.
                    HandleError(ex);
                    return null;
                }
            }



            public bool CheckHasBeenPreAssessment_V4(string ids)
            {
                RecordFetcher rf = new RecordFetcher();
                rf.LoginInfo = this.LoginInfo;

                // The ids string is passed through unparsed; its expected format is set by
                // RecordFetcher.
                return rf.CheckHasBeenPreAssessment(ids);
            }

























    }
}
