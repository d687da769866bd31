using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.Data.Dental;
using System.Net;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Serialization;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV2;


namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base 
    {
        #region FKTVCheckPatient Methods
        #endregion




        #region FKTVValidateClaim Methods
        #endregion validateClaimRequest
        


        #region FKTVSaveClaim Methods
        public DataSet SaveClaimRequest(DataSet ds, 
            ValidateClaimResponseType claimResponseType, int employeeLicenseID, int businessLicenseID,
            int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, 
            int userID, decimal claimAmount, decimal atbAmount, bool preassessment)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }

            string regulationPeriodSub = "";

            // The connection is opened and the transaction begun outside the try, so an open
            // failure escapes without wrapping. The connection is not closed on any path.
            SqlConnection sqlCon = new SqlConnection(LoginInfo.ConnectionString);
            sqlCon.Open();
            SqlTransaction sqlTransaction = sqlCon.BeginTransaction();

            try
            {
                // UpdateSeClaimMessageTable returns false without saving when the reply is null or
                // has failed items, but its result is ignored and the journal record is still
                // created.
                UpdateSeClaimMessageTable(ref sqlCon, ref sqlTransaction, ref ds, claimResponseType);

                RecordModifier rm = new RecordModifier();
                rm.LoginInfo = this.LoginInfo;

                DataSet journalDataSet = new DataSet();
                journalDataSet.Tables.Add("Journal");

                int result = 0;

                if (preassessment)
                {
                    result = rm.CreateSePreassessmentRecord(ref sqlCon, ref sqlTransaction, journalDataSet, employeeLicenseID, businessLicenseID, customerID, recordTextPatient, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]);
                }
                else
                {
                    DateTime highCostDate = new DateTime();

                    // When the high-cost period is reset, its start is the first treatment's date
                    // at 00:01. The row is read by the lower-case "treatmentDate", which DataRow
                    // resolves case-insensitively. Otherwise highCostDate stays at
                    // DateTime.MinValue.
                    if ((bool)ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"])
                    {
                        highCostDate = (DateTime)ds.Tables["SeClaimMessageTreatments"].Rows[0]["treatmentDate"];
                        highCostDate = new DateTime(highCostDate.Year, highCostDate.Month, highCostDate.Day, 0, 1, 0);
                        regulationPeriodSub = "Ersättningsperiod påbörjad, Datum " + highCostDate.ToShortDateString();
                    }

                    // This cast requires ATBUsageCount to be non-null; DBNull throws here.
                    result = rm.CreateSeTVR2008Record(ref sqlCon, ref sqlTransaction, journalDataSet, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"], claimAmount, highCostDate, regulationPeriodSub, 0, (int)ds.Tables["SEClaimMessage"].Rows[0]["ATBUsageCount"], atbAmount, 0m, 0m);
                }

                // A zero result from the record creator rolls back everything, including the claim
                // message save, yet the data set is still returned as if saved.
                if (result != 0)
                {
                    sqlTransaction.Commit();
                }
                else
                {
                    sqlTransaction.Rollback();
                }

                return ds;
            }
            catch (Exception ex)
            {
                sqlTransaction.Rollback();
                
                OpusException opusEx = null;
                
                if (ex.GetType() == typeof(WebException))
                {
                    opusEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    // Detail is null when the fault has no detail element, which would throw from
                    // inside this handler.
                    throw new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, (SoapException)ex);
                }
                else
                {
                    opusEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }

                throw opusEx;
            }
        }

        /// <summary>
        /// This overload saves only the claim message, with no journal record, and commits whatever
        /// UpdateSeClaimMessageTable did even when it returned false.
        /// </summary>
        public DataSet SaveClaimRequest(DataSet ds, ValidateClaimResponseType claimResponseType)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }

            SqlConnection sqlCon = new SqlConnection(LoginInfo.ConnectionString);
            sqlCon.Open();
            SqlTransaction sqlTransaction = sqlCon.BeginTransaction();

            try
            {
                UpdateSeClaimMessageTable(ref sqlCon, ref sqlTransaction, ref ds, claimResponseType);
                sqlTransaction.Commit();
                return ds;
            }
            catch (Exception ex)
            {
                sqlTransaction.Rollback();

                OpusException opusEx = null;

                if (ex.GetType() == typeof(WebException))
                {
                    opusEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    throw new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, (SoapException)ex);
                }
                else
                {
                    opusEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }

                throw opusEx;
            }
        }




        private bool UpdateSeClaimMessageTable(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, ref DataSet ds, ValidateClaimResponseType claimResponseType)
        {
            DataRow activeSeClaimMessage = ds.Tables["SeClaimMessage"].Rows[0];
            DataRow[] dataRowArray = null;

            // This check follows the row access above, so an empty SeClaimMessage table throws
            // before a null reply is detected.
            if (claimResponseType == null) return false;

            // Decimal.Parse uses the current culture for the claim amount returned by the service.
            activeSeClaimMessage["OpusClaimAmountResult"] = Decimal.Parse(claimResponseType.claimamount);

            if (claimResponseType.failedreimbursement != null)
            {
                for (int i = 0; i < claimResponseType.failedreimbursement.Length; i++)
                {
                    dataRowArray = ds.Tables["SeClaimMessageTreatments"].Select("ItemID = " + claimResponseType.failedreimbursement[i].itemid);
                    if (dataRowArray.Length != 0)
                    {
                        dataRowArray[0]["ValidationResult"] = false;
                        dataRowArray[0]["ValidationResultComment"] = claimResponseType.failedreimbursement[i].reimbursementcomment;
                    }
                }
                // Any failed reimbursement blocks saving the whole message, even for treatments
                // that passed.
                return false;
            }
            else
            {
                TandenModifier tm = new TandenModifier();
                tm.LoginInfo = this.LoginInfo;

                // The data set returned by SaveSEClaimMessage replaces the caller's reference
                // through ref.
                ds = tm.SaveSEClaimMessage(ref sqlConn, ref sqlTransaction, ds);
                return true;
            }
        }
        #endregion FKTVSaveClaim Methods

    }//class
}//namespace
