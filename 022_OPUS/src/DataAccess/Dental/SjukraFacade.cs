/*
 * Submits dental claim messages to a web service and saves them, and passes other claim reads and
 * status updates on to SjukraFetcher and SjukraModifier. The claim data lives in a DataSet with
 * the tables IsClaimMessage, IsClaimMessageTreatments and IsClaimMessageStatistics. A submission
 * builds a TLK_reikningur from the first message row, its treatment rows and their statistics
 * rows, serializes it to XML, and sends it through SjukraService. The reply is written back into
 * the same message row, and SjukraSubmitAndSaveClaimRequest then saves that DataSet in one SQL
 * transaction. Each method creates a new fetcher or modifier and gives it this instance's
 * LoginInfo, so LoginInfo must be set before any call.
 */
using System;
using System.IO;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using OPUS.General;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Entities.Sjukra;
using OPUS.BusinessLogic.Sjukra;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Wraps the claim data-access classes for callers; holds no state beyond the two cached
    /// timeouts and the inherited LoginInfo.
    /// </summary>
    public sealed class SjukraFacade : OPUS.DataAccess.Base
    {
        /// <summary>
        /// Cached web-service timeouts. A value of 0 means not loaded yet, and the properties below
        /// fetch the value on their first read.
        /// </summary>
        private int _criticalTimeout = 0;
        private int _defaultTimeout = 0;

        /// <summary>
        /// Constructor
        /// </summary>
        public SjukraFacade()
        {
            _defaultTimeout = 0;
            _criticalTimeout = 0;
        }

        /// <summary>
        /// Use this constructor, or set LoginInfo afterwards; SaveClaimRequest and the timeout
        /// properties read LoginInfo and need it set.
        /// </summary>
        public SjukraFacade(LoginInfo loginInfo)
        {
            this.LoginInfo = loginInfo;
            _defaultTimeout = 0;
            _criticalTimeout = 0;
        }

        /// <summary>
        /// Returnar timeout fyrir critical aðgerðir.
        /// </summary>
        public int WSCriticalTimeout
        {
            get
            {
                // Fetched once and then reused for the life of this facade; with SjukraFetcher as
                // shown this is 120000 (30 × 1000 × 4), which is never 0, so the fetch happens
                // only once.
                if (_criticalTimeout == 0)
                {
                    SjukraFetcher fetcher = new SjukraFetcher();
                    fetcher.LoginInfo = this.LoginInfo;
                    _criticalTimeout = fetcher.GetCriticalTimeout();
                }
                return _criticalTimeout;
            }
        }

        /// <summary>
        /// Returnar timeout fyrir flest venjuleg ss aðgerðir.
        /// </summary>
        public int WSDefaultTimeout
        {
            get
            {
                // Same lazy load as the critical timeout; SjukraFetcher returns 30000 here.
                if (_defaultTimeout == 0)
                {
                    SjukraFetcher fetcher = new SjukraFetcher();
                    fetcher.LoginInfo = this.LoginInfo;
                    _defaultTimeout = fetcher.GetDefaultTimeout();
                }
                return _defaultTimeout;
            }
        }

        /// <summary>
        /// Submit changes the rows of ds in place, so its return value is not needed; the same
        /// DataSet, now holding the reply fields, is then saved. If the submit throws, nothing is
        /// saved.
        /// </summary>
        public DataSet SjukraSubmitAndSaveClaimRequest(DataSet ds, int businessID)
        {
            SjukraSubmitClaimRequest(ds, businessID);
            ds = SaveClaimRequest(ds);
            return ds;
        }

        /// <summary>
        /// Errors come out as OpusException: WebException, SoapException and any other exception
        /// are wrapped by the catch block, and an OpusException is rethrown unchanged.
        /// </summary>
        private DataSet SjukraSubmitClaimRequest(DataSet ds, int businessID)
        {
            OpusException opuse = null;

            try
            {
                // With no message row or no treatment row there is nothing to send, and ds comes
                // back untouched.
                if (ds.Tables["IsClaimMessage"].Rows.Count < 1 || ds.Tables["IsClaimMessageTreatments"].Rows.Count < 1)
                {
                    return ds;
                }
                // Submission uses the long critical timeout, not the default one.
                SjukraService sjukraService = new SjukraService(businessID, this.WSCriticalTimeout);
                DataRow message = ds.Tables["IsClaimMessage"].Rows[0];
                DataView treatmentsDataView = new DataView(ds.Tables["IsClaimMessageTreatments"]);
                // Parsing and reprinting the ID turns a value such as 42 into the filter
                // "IsClaimMessage_ID = 42"; a value that is not an integer throws a
                // FormatException, which becomes an OpusException.
                treatmentsDataView.RowFilter = "IsClaimMessage_ID = " + (Int32.Parse(message["IsClaimMessageID"].ToString())).ToString();
                DataView statisticsView = new DataView(ds.Tables["IsClaimMessageStatistics"]);
                String errorMessage = "";

                OPUS.BusinessLogic.Entities.Sjukra.SjukraClaim claim = new SjukraClaim();
                TLK_reikningur claimRequest = new TLK_reikningur();
                // A RequestID shorter than ten characters is replaced by a tick stamp; one day of
                // ticks is already 864000000000, twelve digits, so a new stamp passes this check
                // on later submits.
                if (OPUS.General.Functions.NotDBNullString(message["RequestID"]).Length < 10)
                {
                    message["RequestID"] = CreateStamp();
                }
                // The patient ID has to convert to an int; it is sent as the patient field in its
                // decimal form.
                int patientID = Convert.ToInt32(message["PatientID"]);

                claimRequest.numer_reiknings = message["RequestID"].ToString();
                claimRequest.kennitala_eiganda_reiknings = message["ClinicID"].ToString();
                claimRequest.kennitala_tannlaeknis = message["ProviderSocialInsuranceNo"].ToString();
                claimRequest.kennitala_vinnustadar = message["ClinicID"].ToString();
                claimRequest.kennitala_sjuklings = patientID.ToString();
                // A missing CreatedDate is filled in on the row itself, so the saved row and the
                // sent claim carry the same date.
                if (message["CreatedDate"] == DBNull.Value)
                {
                    message["CreatedDate"] = DateTime.Now;
                }

                claimRequest.dags_reiknings = (DateTime)message["CreatedDate"];
                claim.InvoiceNumber = message["RequestID"].ToString();

                // extractedSuperfluousTeeth is passed by ref to each GetSuffix call, so the suffix
                // given to one row can depend on the rows handled before it.
                SjukraSuperfluousHelper helper = new SjukraSuperfluousHelper(LoginInfo.ConnectionString);
                InvoicedExtractedSuperfluousTeeth extractedSuperfluousTeeth = helper.GetInvoicedExtractedSuperfluousTeeth(patientID);

                List<SjukraTreatment> sjukraTreatmentList = new List<SjukraTreatment>();
                // Walks the treatment table's own Rows collection, so the RowFilter set above does
                // not apply in this loop.
                foreach (DataRow row in treatmentsDataView.Table.Rows)
                {
                    string suffix = helper.GetSuffix(row, ref extractedSuperfluousTeeth);
                    sjukraTreatmentList.Add(SjukraTreatmentFactory.CreateTreatmentInstance(row, suffix));
                }

                claim.Treatments = sjukraTreatmentList;

                // One XML line for each treatment row that passed the filter, in view order.
                TLK_reikningurGjaldlidafaerslurGjaldlidafaersla[] TvrLine = new TLK_reikningurGjaldlidafaerslurGjaldlidafaersla[treatmentsDataView.Count];

                for (int row = 0; row < treatmentsDataView.Count; row++)
                {
                    // The filter is reset for each treatment, so statisticsView holds only that
                    // treatment's statistics rows.
                    statisticsView.RowFilter = "IsClaimMessageTreatments_ID = " + treatmentsDataView[row]["IsClaimMessageTreatmentsID"];

                    TLK_reikningurGjaldlidafaerslurGjaldlidafaersla TvrLineObject = new TLK_reikningurGjaldlidafaerslurGjaldlidafaersla();

                    TvrLineObject.numer_gjaldlidafaerslu = treatmentsDataView[row]["Record_ID"].ToString();
                    TvrLineObject.dags_verks = (DateTime)treatmentsDataView[row]["TreatmentDate"];
                    TvrLineObject.gjaldlidur = treatmentsDataView[row]["TreatmentCode"].ToString();
                    TvrLineObject.fjoldi = treatmentsDataView[row]["NumberOfItems"].ToString();
                    TvrLineObject.svaedi = treatmentsDataView[row]["Tooth"].ToString();
                    TvrLineObject.flotur = treatmentsDataView[row]["Surface"].ToString();
                    TvrLineObject.stada_sjuklings_kodi = treatmentsDataView[row]["PatientStatus"].ToString();
                    TvrLineObject.endurgreidsluhlutfall_si = treatmentsDataView[row]["RefundPerc"].ToString();
                    // The "#" format prints a rounded whole number with no decimals, so 1234.4
                    // becomes "1234" and 0 becomes an empty string.
                    TvrLineObject.gjaldskrarverd_si = String.Format("{0:#}", treatmentsDataView[row]["RefundPrice"]);
                    TvrLineObject.endurgreidsla_si = String.Format("{0:#}", treatmentsDataView[row]["RefundSum"]);
                    TvrLineObject.verd_laeknis = String.Format("{0:#}", treatmentsDataView[row]["PriceSum"]);

                    //forvarnarskodun
                    if (statisticsView.Count > 0)
                    {
                        // Only the first matching statistics row is used; a treatment with no
                        // statistics row gets no forvarnarskodun element.
                        TLK_reikningurGjaldlidafaerslurGjaldlidafaerslaForvarnarskodun Fkodan = new TLK_reikningurGjaldlidafaerslurGjaldlidafaerslaForvarnarskodun();

                        Fkodan.forv_d10 = OPUS.General.Functions.NotDBNullShort(statisticsView[0]["Forv_d10"]).ToString();
                        Fkodan.forv_d11 = OPUS.General.Functions.NotDBNullShort(statisticsView[0]["Forv_d11"]).ToString();
                        Fkodan.forv_d30 = OPUS.General.Functions.NotDBNullShort(statisticsView[0]["Forv_d30"]).ToString();
                        Fkodan.forv_d31 = OPUS.General.Functions.NotDBNullShort(statisticsView[0]["Forv_d31"]).ToString();
                        Fkodan.forv_ft0 = OPUS.General.Functions.NotDBNullShort(statisticsView[0]["Forv_ft0"]).ToString();
                        Fkodan.forv_ft1 = OPUS.General.Functions.NotDBNullShort(statisticsView[0]["Forv_ft1"]).ToString();
                        Fkodan.forv_g = OPUS.General.Functions.NotDBNullShort(statisticsView[0]["Forv_g"]).ToString();
                        Fkodan.forv_st = OPUS.General.Functions.NotDBNullShort(statisticsView[0]["Forv_st"]).ToString();
                        TvrLineObject.forvarnarskodun = Fkodan;
                    }
                    TvrLine[row] = TvrLineObject;
                }

                claimRequest.gjaldlidafaerslur = new TLK_reikningurGjaldlidafaerslur();
                // If no treatment matched the message, the array stays null and the XML gets no
                // gjaldlidafaersla elements.
                if (TvrLine.Length != 0)
                {
                    claimRequest.gjaldlidafaerslur.gjaldlidafaersla = TvrLine;
                }

                // The request travels to the service as one XML string; the reply fields are
                // written onto the message row below.
                string xmlName = SerializeClaimRequest(claimRequest);
                VistaSkjalType clientResult = sjukraService.SjukraSubmitClaim(xmlName).vistaskjalResult;

                // These writes change the message row, so SaveClaimRequest later sees the row as
                // Modified and stores the submission state.
                message["submitted"] = 1;
                message["SubmittedDate"] = DateTime.Now;
                message["TRResponse"] = clientResult.tokst;
                message["TrResponseDate"] = DateTime.Now;
                message["Treated"] = 0;
                message["Validated"] = 0;
                message["Active"] = 1;

                if (clientResult.villulysing != null)
                {
                    errorMessage = clientResult.villulysing;
                }
                message["UniqueSerialNumber"] = clientResult.radnumersi;
                message["SerialNumber"] = clientResult.skjalanumersi;
                if (clientResult.villulisti != null)
                {
                    foreach (ListaSvarType error in clientResult.villulisti)
                    {
                        // Error texts are joined with "; " once more than one character has been
                        // collected, e.g. "A" then "B" gives "A; B".
                        if (errorMessage.Length > 1)
                        {
                            errorMessage += "; " + error.villulysing;
                        }
                        else
                        {
                            errorMessage += error.villulysing;
                        }
                    }
                }
                message["TRResponseMessage"] = errorMessage;
                // Any collected error text longer than one character overrides TRResponse with 2.
                if (errorMessage.Length > 1)
                {
                    message["TRResponse"] = 2;
                }

                if (clientResult == null)
                {
                    opuse = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
            }
            catch (Exception e)
            {
                OpusException opusEx = null;
                // The checks compare exact types, so a subclass of WebException or SoapException
                // falls through to the general branch.
                if (e.GetType() == typeof(System.Net.WebException))
                {
                    opusEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, e);
                }
                else if (e.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException sE = (System.Web.Services.Protocols.SoapException)e;
                    // For a SOAP fault, the text of the fault's detail element becomes the
                    // exception message.
                    opusEx = new OpusException(sE.Detail.InnerText, OpusExceptionType.ServerGeneral, sE);
                }
                else if (e.GetType() == typeof(OpusException))
                {
                    opusEx = (OpusException)e;
                }
                else
                {
                    opusEx = new OpusException(e.Message, OpusExceptionType.ServerGeneral, e);
                }
                throw opusEx;
            }

            if (opuse != null)
            {
                throw opuse;
            }
            return ds;
        }

        /// <summary>
        /// Any exception is swallowed and null is returned, so callers must check for null.
        /// </summary>
        public DataSet GetIsClaimMessageByID(int ID)
        {
            try
            {
                SjukraFetcher sjukraFetcher = new SjukraFetcher();
                sjukraFetcher.LoginInfo = this.LoginInfo;
                return sjukraFetcher.GetIsClaimMessageByID(ID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// All writes share one connection and transaction. Deletions go first and run children
        /// before parent (statistics, then treatments). After that the message rows are written
        /// from the full DataSet, and added or modified treatments and then statistics follow,
        /// parent before child. Each result the modifier returns is merged back into dsToSave.
        /// </summary>
        public DataSet SaveClaimRequest(DataSet dsToSave)
        {
            SqlTransaction txn = null;
            using (SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString))
            {
                try
                {
                    conn.Open();
                    txn = conn.BeginTransaction();

                    SjukraModifier modifier = new SjukraModifier();
                    modifier.LoginInfo = this.LoginInfo;
                    // GetChanges returns null when nothing was deleted, hence the null checks.
                    DataSet dsMessageToSend = dsToSave.GetChanges(DataRowState.Deleted);
                    if (dsMessageToSend != null && dsMessageToSend.Tables.Contains("IsClaimMessageStatistics") && dsMessageToSend.Tables["IsClaimMessageStatistics"].Rows.Count > 0)
                    {
                        dsMessageToSend = modifier.UpdateIsClaimMessageStatistics(conn, txn, dsMessageToSend);
                    }
                    if (dsMessageToSend != null && dsMessageToSend.Tables.Contains("IsClaimMessageTreatments") && dsMessageToSend.Tables["IsClaimMessageTreatments"].Rows.Count > 0)
                    {
                        dsMessageToSend = modifier.UpdateIsClaimMessageTreatments(conn, txn, dsMessageToSend);
                    }
                    // The message table is passed as the whole DataSet, not only its changes, and
                    // the returned IsClaimMessage table is merged back so later steps work from
                    // those values.
                    if (dsToSave != null && dsToSave.Tables.Contains("IsClaimMessage") && dsToSave.Tables["IsClaimMessage"].Rows.Count > 0)
                    {
                        dsMessageToSend = modifier.UpdateIsClaimMessage(conn, txn, dsToSave);
                        dsToSave.Merge(dsMessageToSend.Tables["IsClaimMessage"]);
                    }

                    // Taken after the message merge, so it holds only added and modified rows from
                    // the current state of dsToSave.
                    dsMessageToSend = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
                    if (dsMessageToSend != null && dsMessageToSend.Tables.Contains("IsClaimMessageTreatments") && dsMessageToSend.Tables["IsClaimMessageTreatments"].Rows.Count > 0)
                    {
                        dsMessageToSend = modifier.UpdateIsClaimMessageTreatments(conn, txn, dsMessageToSend);
                        dsToSave.Merge(dsMessageToSend.Tables["IsClaimMessageTreatments"]);
                    }
                    // dsMessageToSend is reused: when treatments were saved above, this check
                    // reads the DataSet the modifier returned for them.
                    if (dsMessageToSend != null && dsMessageToSend.Tables.Contains("IsClaimMessageStatistics") && dsMessageToSend.Tables["IsClaimMessageStatistics"].Rows.Count > 0)
                    {
                        dsMessageToSend = modifier.UpdateIsClaimMessageStatistics(conn, txn, dsMessageToSend);
                        dsToSave.Merge(dsMessageToSend.Tables["IsClaimMessageStatistics"]);
                    }

                    // Commit runs before AcceptChanges, so the rows keep their pending changes
                    // if Commit throws.
                    txn.Commit();
                    // AcceptChanges marks every row Unchanged, so saving the same DataSet again
                    // writes nothing more.
                    dsToSave.AcceptChanges();
                }
                catch (Exception)
                {
                    // Errors are rethrown after rollback, so the caller can tell a failed save
                    // from a successful one.
                    if(txn != null) txn.Rollback();
                    throw;
                }
            }
            return dsToSave;
        }

        private string SerializeClaimRequest(TLK_reikningur claimRequest)
        {
            // XmlSerializer over the runtime type of the request; writing to a StringWriter gives
            // an XML declaration with utf-16 encoding.
            System.Xml.Serialization.XmlSerializer CESerializer = new System.Xml.Serialization.XmlSerializer(claimRequest.GetType());
            object o = claimRequest;
            using (StringWriter outStr = new StringWriter())
            {
                CESerializer.Serialize(outStr, o);
                return outStr.ToString();
            }
        }

        /// <summary>
        /// The stamp is the count of 100-nanosecond ticks since a fixed start time, written as a
        /// decimal string, so it grows with every call.
        /// </summary>
        private string CreateStamp()
        {
            DateTime start = new DateTime(2010, 1, 1, 1, 1, 0);
            return (DateTime.Now.Ticks - start.Ticks).ToString();
        }

        /// <summary>
        /// Failures are swallowed; the caller gets no sign that the row was not set inactive.
        /// </summary>
        public void SetIsClaimMessageInactive(int isClaimMessageID)
        {
            try
            {
                SjukraModifier modifier = new SjukraModifier();
                modifier.LoginInfo = this.LoginInfo;
                modifier.SetIsClaimMessageInactive(isClaimMessageID);
            }
            catch
            {
            }
        }

        #region getSjukraDaybook
        /// <summary>
        /// Getur fyrir IsClaimMessage og generic stöðu upplýsingum fyrir IsClaimMessage vörulinuna
        /// </summary>
        /// <param name="paymentSerialnumber"></param>
        /// <returns></returns>
        public DataSet GtalsaNixData(int paymentSerialnumber)
        {
            // Any exception gives null instead of a DataSet.
            try
            {
                SjukraFetcher sjukraFetcher = new SjukraFetcher();
                sjukraFetcher.LoginInfo = this.LoginInfo;
                return sjukraFetcher.GtalsaNixData(paymentSerialnumber);
            }
            catch (Exception)
            {
                return null;
            }
        }
        /// <summary>
        /// Getur upplýsingar um tiltekið journal og tengd journal
        /// </summary>
        /// <param name="TVRID"></param>
        /// <returns></returns>
        public DataSet GtalsaNixRow(int TVRID)
        {
            // Any exception gives null.
            try
            {
                SjukraFetcher sjukraFetcher = new SjukraFetcher();
                sjukraFetcher.LoginInfo = this.LoginInfo;
                return sjukraFetcher.GtalsaNixRow(TVRID);
            }
            catch (Exception)
            {
                return null;
            }
        }
        #endregion
        /// <summary>
        /// Getur Journal IDs fyrir kerfisnúmerið sem er skráð á sjúkraVörlínurnar.
        /// </summary>
        /// <param name="tvrid"></param>
        /// <returns></returns>
        public DataSet GtalsaNixIDsInTreatment(int tvrid)
        {
            // Any exception gives null.
            try
            {
                SjukraFetcher sjukraFetcher = new SjukraFetcher();
                sjukraFetcher.LoginInfo = this.LoginInfo;
                return sjukraFetcher.GtalsaNixIDsInTreatment(tvrid);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// As with SetIsClaimMessageInactive, exceptions are swallowed, so a failed payment update
        /// is silent.
        /// </summary>
        public void SetIsClaimMessagePayed(List<int> journalIDs, int paymentSerialNo)
        {
            try
            {
                SjukraModifier modifier = new SjukraModifier();
                modifier.LoginInfo = this.LoginInfo;
                modifier.SetIsClaimMessagePayed(journalIDs, paymentSerialNo);
            }
            catch
            {
            }
        }

        /// <summary>
        /// No catch here: errors from the modifier reach the caller.
        /// </summary>
        public void UpdateRestoredRecordID(SjukraClaim claim)
        {
            SjukraModifier modifier = new SjukraModifier();
            modifier.LoginInfo = this.LoginInfo;
            modifier.UpdateRestoredRecordID(claim);
        }
    }
}
