using System;
using System.Data;
using System.Data.SqlClient;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Security.Cryptography.X509Certificates;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental;
using TandenService = OPUS.DataAccess.Dental.TandenV5.TandenService;
using OPUS.DataAccess;
using ATBUsageType = OPUS.DataAccess.Dental.TandenV5.ATBUsageType2;
using CheckPatientRequestType = OPUS.DataAccess.Dental.TandenV5.CheckPatientRequest3Type;
using CheckPatientResponseType = OPUS.DataAccess.Dental.TandenV5.CheckPatientResponse5Type;
using ErrorResponseType = OPUS.DataAccess.Dental.TandenV5.ErrorResponseType;
using FullClaimRequestTypeTreatment = OPUS.DataAccess.Dental.TandenV5.FullClaimRequest4TypeTreatment;
using FullClaimRequestTypeStbusage = OPUS.DataAccess.Dental.TandenV5.FullClaimRequest4TypeStbusage;
using ItemChoiceType = OPUS.DataAccess.Dental.TandenV5.ItemChoiceType;
using ItemChoiceType1 = OPUS.DataAccess.Dental.TandenV5.ItemChoiceType1;
using ReceiptType = OPUS.DataAccess.Dental.TandenV5.ReceiptType;
using RegisterPatientRequestType = OPUS.DataAccess.Dental.TandenV5.RegisterPatientRequestType;
using ResponseType = OPUS.DataAccess.Dental.TandenV5.ResponseType;
using RequestTypeShsinvokedinterface = OPUS.DataAccess.Dental.TandenV5.RequestTypeShsinvokedinterface;
using ValidateClaimRequestType = OPUS.DataAccess.Dental.TandenV5.FullClaimRequest4Type;
using ValidateClaimResponseType = OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type;
using ValidateClaimItemStatusType = OPUS.DataAccess.Dental.TandenV5.ValidateClaimItemStatusType;
using OPUS.Data.Dental;

using OPUS.BusinessLogic;

using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Public class TandenFacade.
    /// </summary>
    public partial class TandenFacade : Base
    {
        #region Functions



        public DataSet TandenRegisterPatient_V5(int businessID, string strUserSSN, string orgNo, string country,
            int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet dsReturn = new DataSet();
            OpusException oex = null;
            ReceiptType receipt = null;
            ResponseType commonResponse = null;

            // The same precheck as the patient check applies here: when it fails, an empty DataSet
            // with no tables is returned.
            if (VerifyData_V5(orgNo, strUserSSN, "00000000", "190001010000") == false)
            {
                return dsReturn;
            }

            try
            {
                // The starting identity type is foreignidentitynumber, but GetPatientIdentity_V5
                // may change it through ref. The request still sends the value only as
                // foreignidentitynumber.
                ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
                string identity = GetPatientIdentity_V5(actorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);


                TandenService service = new TandenService(UrlEndpoint, WSDefaultTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V5(businessID));
                RegisterPatientRequestType request = new RegisterPatientRequestType();

                //create new outputs dataset with default columns&tables
                dsReturn.Tables.Add(new DataTable("ReceiptResponse"));
                // The result table is built before the call, so callers get a ReceiptResponse
                // table with no rows when the response is not a ReceiptType.
                dsReturn.Tables["ReceiptResponse"].Columns.Add("RequestID", typeof(Guid));
                dsReturn.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", typeof(string));

                request.requestid = Guid.NewGuid().ToString();
                request.surname = surname;
                request.name = name;
                request.birthdate = birthdate;
                request.country = country; //SE
                request.foreignidentitynumber = identity;
                request.organizationnumber = orgNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.RegisterPatient.ToString();
                request.userid = strUserSSN.Replace("-", "");
                request.vendorname = this._vendorname;
                request.productname = this._productname;
                request.versionnumber = this._productVersion;

                // make call to tanden WS
                commonResponse = service.FKTVRegisterPatient(request);
                //test if response is an error
                if (commonResponse.GetType() == typeof(ErrorResponseType))
                {
                    oex = GetOpusException_V5((ErrorResponseType)commonResponse, true);
                }
            }//close try
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }//close catch
            //if response contains error, throw exception
            if (oex != null)
            {
                throw oex;
            }

            //Transfer value on the DataSet
            try
            {
                //Test if receiptType
                if (commonResponse.GetType() == typeof(ReceiptType))
                {
                    receipt = (ReceiptType)commonResponse;

                    //write response to dataset
                    DataRow dr = dsReturn.Tables["ReceiptResponse"].NewRow();
                    // This throws if the receipt request id is not a valid GUID string.
                    dr["RequestID"] = new Guid(receipt.requestid);
                    dr["OrganizationNumber"] = receipt.organizationnumber;
                    dsReturn.Tables["ReceiptResponse"].Rows.Add(dr);
                }//close if
                return dsReturn;
            }//close try
            catch (Exception ex)
            {
                throw ex;
            }//close catch
        }//close function

        /// <summary>
        /// This maps any exception to an OpusException. Network and SOAP faults are translated, an
        /// existing OpusException is passed through, and anything else is wrapped as ServerGeneral.
        /// </summary>
        OpusException GetOpusException(Exception ex)
        {
            OpusException oex = null;
            if (ex.GetType() == typeof(System.Net.WebException))
            {
                oex = new OpusException("An error occurred while trying to access the network.", OpusExceptionType.ServerGeneral, (System.Net.WebException)ex);
            }//end if
            else if (ex.GetType() == typeof(SoapException))
            {
                oex = GetOpusException_V5((SoapException)ex, true);
            }//end else if
            else if (ex.GetType() == typeof(OpusException))
            {
                oex = (OpusException)ex;
            }//end else if
            else
            {
                oex = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
            }//end else
            return oex;
        }//close function


        /// <summary>
        /// The claim-table update and the journal record are written in one transaction. The
        /// transaction commits only when the record creation returns a non-zero id, and otherwise
        /// rolls back; both paths return ds.
        /// </summary>
        public DataSet SaveClaimRequest_V5(DataSet ds,
            ValidateClaimResponseType claimResponseType4, int employeeLicenseID, int businessLicenseID,
            int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID,
            decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0m)
        {

            //Verify that there are claims to send.
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }
            string strHighCostComment = "";

            // The connection is never closed in this method, including when an exception occurs.
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            //start a transaction in this connection (has to be rolled back or commited later)
            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();
            try
            {
                //Update the SeClaimMessage and SeClaimMessageTreatments tables.
                UpdateSeClaimMessageTable_V5(ref sqlConn, ref sqlTransaction, ref ds, claimResponseType4);

                RecordModifier recordModifier = new RecordModifier();
                recordModifier.LoginInfo = this.LoginInfo;

                DataSet dsNewRecord = new DataSet();
                dsNewRecord.Tables.Add("Journal");

                //Create journal record
                int newID = 0;
                //Start of new ZoomNote-format for SE
                if (preassessment)
                {
                    //Create DSNewPreassessmentRecord     
                    newID = recordModifier.CreateSePreassessmentRecord(ref sqlConn, ref sqlTransaction, dsNewRecord,
                        employeeLicenseID, businessLicenseID, customerID, recordTextPatient, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]);
                }
                else
                {
                    // Check if High Cost start date should be save to the TVR note
                    DateTime HighCostStartDate = new DateTime();
                    // When the high-cost period restarts, its start is the first treatment's date
                    // at 00:01, and that date goes into the comment. In all other cases the start
                    // date stays DateTime.MinValue and the comment stays empty.
                    if ((bool)ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"])
                    {
                        HighCostStartDate = (DateTime)ds.Tables["SeClaimMessageTreatments"].Rows[0]["treatmentDate"];
                        // Record is stored as one minute after midnight, this is for the DSA studenteas
                        HighCostStartDate = new DateTime(HighCostStartDate.Year, HighCostStartDate.Month, HighCostStartDate.Day, 0, 1, 0);
                        strHighCostComment = "Ersättningsperiod påbörjad, Datum " + HighCostStartDate.ToShortDateString();
                    }
                    //Create the 2008 EligibilityRecord
                    newID = recordModifier.CreateSeTVR2008Record(ref sqlConn, ref sqlTransaction, dsNewRecord,
                                              employeeLicenseID, businessLicenseID, customerID, customerTVRID,
                                              recordTextPatient, recordTextTVR, userID,
                                              (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"], claimAmount, HighCostStartDate, strHighCostComment,
                                              0, //EUClaimID is in SEClaimMessage for Sweden!
                                              (int)ds.Tables["SEClaimMessage"].Rows[0]["ATBUsageCount"], atbAmount, stbAmount, 0);
                }//end if/else preassementsave
                //End of new ZoomNote-format for SE

                //If saving was successful, commit, otherwise roll back
                if (newID != 0)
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
                OpusException oex = this.GetOpusException(ex);
                //throw the opusexception from the claim save failing
                throw oex;
            }
        }

        /// <summary>
        /// This overload saves only the validation results, with no journal record, and always
        /// commits unless an exception is thrown.
        /// </summary>
        public DataSet SaveClaimRequest_V5(DataSet ds, ValidateClaimResponseType claimResponseType4)
        {
            //Verify that there are claims to send.
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }

            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            //start a transaction in this connection (has to be rolled back or commited later)
            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();
            try
            {
                //Update the SeClaimMessage and SeClaimMessageTreatments tables.
                UpdateSeClaimMessageTable_V5(ref sqlConn, ref sqlTransaction, ref ds, claimResponseType4);

                sqlTransaction.Commit();
                return ds;
            }
            catch (Exception ex)
            {
                sqlTransaction.Rollback();
                throw GetOpusException(ex);
            }
        }


        /// <summary>
        /// UpdateSeClaimMessageTable writes the validation results to the claim message tables and saves them.
        /// </summary>
        bool UpdateSeClaimMessageTable_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds,
            ValidateClaimResponseType claimResponseType4)
        {
            // Row 0 is read before the null check, so an empty SeClaimMessage table throws even
            // when the response is null.
            DataRow drClaimMessageTable = ds.Tables["SeClaimMessage"].Rows[0];

            //Return on null response.
            if (claimResponseType4 == null)
            {
                return false;
            }

            drClaimMessageTable["OpusClaimAmountResult"] = claimResponseType4.claimamount;

            //Check if all treatments are denied, placed first so that we always check, even when there are
            //no itemresults
            bool anyTreatmentsAccepted = true;


            if (claimResponseType4.itemresult != null)
            {
                //Add the validation result to the rows.
                for (int i = 0; i < claimResponseType4.itemresult.Length; i++)
                {
                    DataRow[] drTreatmentRows = ds.Tables["SeClaimMessageTreatments"].Select("ItemID = " + claimResponseType4.itemresult[i].itemid);
                    if (drTreatmentRows.Length > 0)
                    {
                        drTreatmentRows[0]["ValidationResult"] = claimResponseType4.itemresult[i].status;

                        if (claimResponseType4.itemresult[i].reimbursementcomment != null)
                            drTreatmentRows[0]["ValidationResultComment"] = drTreatmentRows[0]["ValidationResultComment"]?.ToString() + claimResponseType4.itemresult[i].reimbursementcomment;

                        //Check if denied
                        if (claimResponseType4.itemresult[i].status == ValidateClaimItemStatusType.D)
                        {
                            anyTreatmentsAccepted = false;
                        }
                    }
                }
            }

            //Update the database if any treatments were accepted or if there were any updates to Tanden results.
            if (anyTreatmentsAccepted || ds.HasChanges())
            {
                TandenModifier modifier = new TandenModifier();
                modifier.LoginInfo = this.LoginInfo;
                ds = (DataSet)modifier.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, ds);
                return true;
            }
            else
            {
                return false;
            }
        }//end function

        #endregion

    }//end class
} //end namespace
