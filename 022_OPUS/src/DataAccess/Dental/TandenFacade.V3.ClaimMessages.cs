/*
 * Exposes read-only claim, dental contract and examination queries to the business layer by
 * wrapping TandenFetcher. Each method creates its own fetcher, copies this facade's LoginInfo onto
 * it and returns the fetcher's result unchanged. Any exception is swallowed: DataSet queries
 * return null and the count returns 0. Callers therefore cannot tell a failed query from an empty
 * one.
 */
#region Using Directives

using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

using OPUS.BusinessLogic.Helpers;
using System.Xml;

using System.Security.Cryptography.X509Certificates;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.Main;
using OPUS.General;

#endregion

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// This is the Facade class for the Tanden DataAccess Layer.<br/>
    /// Its purpose is to expose functionality to the BusinessLogic layer.
    /// </summary>
    public partial class TandenFacade : Base
    {
        #region Web Services Methods


        #region Get Response










        #endregion

        #region Claim fetches

        /// <summary>
        /// Returns null rather than throwing when the fetch fails, so callers must null-check the
        /// DataSet before reading its tables.
        /// </summary>
        public virtual DataSet GetClaimMessageByClinicID_V3(string clinicID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                return fetcher.GetClaimMessageByClinicID_V3(clinicID);
            }
            catch (Exception)
            {
                return null;
            }
        }


        public DataSet GetClaimMessageInfoByClinicID_V3(string clinicID, int fkActorID, bool includeTreated)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                return fetcher.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);
            }
            catch (Exception)
            {
                return null;
            }
        }


        public virtual DataSet GetUnHandledClaimMessageByClinicID_V3(string clinicID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                return fetcher.GetUnHandledClaimMessageByClinicID_V3(clinicID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// The treated list is handed to the fetcher as is; how an empty or null list filters
        /// contracts is decided there.
        /// </summary>
        public virtual DataSet GetDentalCareContractsByClinicID_V3(string clinicID, List<short> treated)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                return fetcher.GetDentalCareContractsByClinicID_V3(clinicID, treated);
            }
            catch (Exception)
            {
                return null;
            }
        }

        public virtual DataSet GetClaimMessageByID_V3(int ID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                return fetcher.GetClaimMessageByID_V3(ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// The recordID list is forwarded whole, so one call fetches the claim messages for every
        /// listed record.
        /// </summary>
        public virtual DataSet GetClaimMessageByRecordID_V3(List<int> recordID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                return fetcher.GetClaimMessageByRecordID_V3(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Takes the same list of record IDs as GetClaimMessageByRecordID_V3 but calls the
        /// fetcher's separate query for new claim messages.
        /// </summary>
        public virtual DataSet GetNewClaimMessageByRecordID_V3(List<int> recordID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                return fetcher.GetNewClaimMessageByRecordID_V3(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// The date and onlyNonSubmitted arguments are passed straight through, so the counting
        /// rules live in the fetcher.
        /// </summary>
        public int CountPreviousClaims_V3(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            try
            {
                var fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                return fetcher.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
            }
            catch (Exception)
            {
                // A failed count reports 0, which looks the same as a patient with no previous
                // claims.
                return 0;
            }
        }

        /// <summary>
        /// Like the other fetches here, a failure yields null instead of an exception.
        /// </summary>
        public virtual DataSet GetDentalExaminationById_V3(int ExaminationID)
        {
            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                return fetcher.GetDentalExaminationById_V3(ExaminationID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        #endregion

        #endregion
    }
}
