/*
 * Persists dental care contracts with their diagnosis and message rows through TandenModifier,
 * fetches and updates predefined contracts, and corrects claim amounts. The parameterless save
 * opens a connection and transaction, passes both by ref to the worker overload, and commits only
 * if every table update succeeds. The worker writes deleted child rows first, then the contract
 * table, then added and modified child rows, which it merges back before calling AcceptChanges.
 * UpdateDentalCareContractInfo_V3 builds or edits a patient's contract row from plain values and
 * calls that save only when the DataSet has pending changes.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Net;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden;

using OPUS.General;
using OPUS.Main;

using System.IO;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade:Base
    {



      





        /// <summary>
        /// Wraps the save in its own transaction. On failure it rolls back and throws the error.
        /// </summary>
        public DataSet SaveDentalCareContract_V3(DataSet dsToSave)
        {
            // Declared before the try so catch and finally can test them; if opening the
            // connection fails, t stays null and no rollback is attempted.
            SqlTransaction t = null;
            SqlConnection t_conn = null;
            try
            {
                t_conn = new SqlConnection(LoginInfo.ConnectionString);
                t_conn.Open();
                t = t_conn.BeginTransaction();

                // The overload reuses this connection and transaction, so all contract, diagnosis
                // and message updates commit or roll back as one unit.
                DataSet ds = SaveDentalCareContract_V3(dsToSave, ref t, ref t_conn);

                t.Commit();

                return ds;

            }
            catch (Exception ex)
            {
                if (t != null)
                    t.Rollback();
                // A bare throw keeps the original stack trace after the rollback.
                throw;
            }
            finally
            {
                // Runs on success and failure alike, so the connection opened above is closed
                // either way.
                if (t_conn != null)
                    t_conn.Close();
            }
        }

        /// <summary>
        /// Uses the caller's connection and transaction and does not commit; committing or rolling
        /// back is left to the caller.
        /// </summary>
        public DataSet SaveDentalCareContract_V3(DataSet dsToSave, ref SqlTransaction sqlTransaction, ref SqlConnection sqlConn)
        {
            try
            {
                TandenModifier fm = new TandenModifier();
                fm.LoginInfo = LoginInfo;

                // GetChanges returns null when no rows are deleted, which is why every check below
                // tests dsChanges for null first.
                DataSet dsChanges = dsToSave.GetChanges(DataRowState.Deleted);

                // The DataSet returned by the diagnosis update replaces dsChanges, so the message
                // step reads the modifier's output, not the original change set.
                if (dsChanges != null && dsChanges.Tables.Contains("SeDentalCareContractDiagnosis") && dsChanges.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                    dsChanges = fm.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, dsChanges);

                if (dsChanges != null && dsChanges.Tables.Contains("SeDentalCareContractMessage") && dsChanges.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                    dsChanges = fm.UpdateSeDentalCareContractMessage_V3(sqlConn, sqlTransaction, dsChanges);
             
                // The full dsToSave is passed here, not a change subset, and the returned DataSet
                // replaces it for the remaining steps.
                if (dsToSave != null && dsToSave.Tables.Contains("SeDentalCareContract") && dsToSave.Tables["SeDentalCareContract"].Rows.Count > 0)
                    dsToSave = fm.UpdateSeDentalCareContract_V3(sqlConn, sqlTransaction, dsToSave);
                            
                // Taken after the contract update, so the added and modified child rows come from
                // the DataSet that update returned.
                dsChanges = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);

                if (dsChanges != null && dsChanges.Tables.Contains("SeDentalCareContractDiagnosis") && dsChanges.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    dsChanges = fm.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, dsChanges);
                    // Merging copies the saved diagnosis rows back into dsToSave so the caller
                    // receives them.
                    dsToSave.Merge(dsChanges.Tables["SeDentalCareContractDiagnosis"]);
                }

                if (dsChanges != null && dsChanges.Tables.Contains("SeDentalCareContractMessage") && dsChanges.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    dsChanges = fm.UpdateSeDentalCareContractMessage_V3(sqlConn, sqlTransaction, dsChanges);
                    dsToSave.Merge(dsChanges.Tables["SeDentalCareContractMessage"]);
                }

                // Marks every row unchanged and drops rows marked deleted, so a repeated save
                // sends nothing again.
                dsToSave.AcceptChanges();
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return dsToSave;

        }


        public DataSet UpdateDentalCareContractInfo_V3(int patientID, string careProviderID, string contractID, string orgNo, decimal price, DateTime startDate, DateTime endDate, List<string>diagnosis)
        {
            try
            {
                // Loads the patient's FK contract; only the first contract row is edited, and when
                // none exists a new row with the temporary ID -1 is added.
                DataSet ds = GetDentalCareContractBypatientID_V3(patientID, DentalCareContractCreationType.FK);

                DataRow dr = null;
                DataRow drDiagnosis = null;
                DataView dv = null;
                // Dashes and spaces are stripped before comparing, so "12-34 56" is stored as
                // "123456".
                orgNo = orgNo.Replace("-", "");
                orgNo = orgNo.Replace(" ", "");
                
                if (ds.Tables["SeDentalCareContract"].Rows.Count > 0)
                    dr = ds.Tables["SeDentalCareContract"].Rows[0];
                else
                {
                    dr = ds.Tables["SeDentalCareContract"].NewRow();
                    dr["SeDentalCareContractID"] = -1;
                    dr["PatientActor_ID"] = patientID;
                    dr["CreationType"] = (int)DentalCareContractCreationType.FK;
                    ds.Tables["SeDentalCareContract"].Rows.Add(dr);
                }

                // Each column is written only when it is null or differs, so identical input
                // leaves the row unmodified and HasChanges below stays false.
                if (dr["Active"] == DBNull.Value || (bool)dr["Active"] == false)
                    dr["Active"] = true;
                if (dr["OrganizationNumber"] == DBNull.Value || dr["OrganizationNumber"].ToString() != orgNo)
                    dr["OrganizationNumber"] = orgNo;
                if (dr["DentalCareContractID"] == DBNull.Value || dr["DentalCareContractID"].ToString() != contractID)
                    dr["DentalCareContractID"] = contractID;
                if (dr["CareProviderID"] == DBNull.Value || dr["CareProviderID"].ToString() != careProviderID)
                    dr["CareProviderID"] = careProviderID;
                if (dr["ContractPrice"] == DBNull.Value || Functions.NotDBNullDecimal(dr["ContractPrice"]) != price)
                    dr["ContractPrice"] = price;
                if (dr["StartDate"] == DBNull.Value || (DateTime)dr["StartDate"] != startDate)
                    dr["StartDate"] = startDate;
                if (dr["EndDate"] == DBNull.Value || (DateTime)dr["EndDate"] != endDate)
                    dr["EndDate"] = endDate;


                // A contract ID counts as usable only if it is neither "0" nor "-1" and longer
                // than two characters; "123" passes, "12" does not.
                if (contractID != "0" && contractID != "-1" && contractID.Length > 2)
                {
                    dv = new DataView(ds.Tables["SeDentalCareContractDiagnosis"]);
                    // New diagnosis rows get temporary negative IDs -1, -2 and so on, which keeps
                    // them apart from rows that already have positive database IDs.
                    int dentalCareContractDiagnosisID = -1;
                    for (int i = 0; i < diagnosis.Count; i++)
                    {
                        // The view re-filters on each code and also sees rows added in this loop,
                        // so a code repeated in the list is added once; existing codes not in the
                        // list are left in place.
                        dv.RowFilter = "DiagnosisCode = " + diagnosis[i];
                        if (dv.Count == 0)
                        {
                            drDiagnosis = ds.Tables["SeDentalCareContractDiagnosis"].NewRow();
                            drDiagnosis["SeDentalCareContractDiagnosisID"] = dentalCareContractDiagnosisID;
                            drDiagnosis["SeDentalCareContract_ID"] = dr["SeDentalCareContractID"];
                            drDiagnosis["DiagnosisCode"] = diagnosis[i];
                            ds.Tables["SeDentalCareContractDiagnosis"].Rows.Add(drDiagnosis);
                            dentalCareContractDiagnosisID--;
                        }
                    }
                }
                else
                {
                    // Without a usable contract ID, a stored contract (ID above zero) is deleted;
                    // an unsaved row is dropped by RejectChanges, which also discards every other
                    // pending edit in ds.
                    if (Functions.NotDBNullInt(dr["SeDentalCareContractID"]) > 0)
                        dr.Delete();
                    else
                        ds.RejectChanges();
                }

                if (ds.HasChanges())
                {
                    // Saves in its own transaction; the DataSet the save returns is not used, and
                    // ds itself is returned.
                    SaveDentalCareContract_V3(ds);
                }

                return ds;

            }
            catch (Exception)
            {
                throw;
            }
        }

        public virtual DataSet GetSePreDefDentalContractByBusinessID_V3(int businessID)
        {
            try
            {
                TandenFetcher tf = new TandenFetcher();
                tf.LoginInfo = LoginInfo;
                return tf.GetSePreDefDentalContractByBusinessID_V3(businessID);
            }
            catch (Exception ex)
            {
                // Any fetch error is swallowed and null is returned, so callers must test for
                // null.
                return null;
            }
        }

        public virtual DataSet UpdateSePreDefDentalContract_V3(DataSet updatedDataSet)
        {
            try
            {
                TandenModifier fm = new TandenModifier();
                fm.LoginInfo = LoginInfo;
                //First update the the contracts
                if (updatedDataSet.Tables.Contains("SePreDefDentalContract") && updatedDataSet.Tables["SePreDefDentalContract"].Rows.Count > 0)
                {
                    // The diagnosis table is saved only when the contract table has rows, and no
                    // transaction is passed for these two updates here.
                    updatedDataSet = fm.UpdateSePreDefDentalContract_V3(updatedDataSet);

                    if (updatedDataSet.Tables.Contains("SePreDefDentalContractDiagnosis") && updatedDataSet.Tables["SePreDefDentalContractDiagnosis"].Rows.Count > 0)
                        updatedDataSet = fm.UpdateSePreDefDentalContractDiagnosis_V3(updatedDataSet);
                }

                return updatedDataSet;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        public void CorrectClaimAmountResult_V3(Guid requestID, int patientActorID, decimal amount)
        {
            TandenModifier fm = new TandenModifier();
            fm.LoginInfo = LoginInfo;

            SqlTransaction t;
            // The connection and transaction are opened before the try, so the rollback below only
            // covers failures inside the modifier call.
            SqlConnection t_conn = new SqlConnection(LoginInfo.ConnectionString);
            t_conn.Open();
            t = t_conn.BeginTransaction();

            try
            {
                // Commit runs only after the modifier returns without throwing; any exception
                // rolls the change back and is rethrown to the caller.
                fm.CorrectClaimAmountResult_V3(ref t_conn, ref t, requestID, patientActorID, amount);
                t.Commit(); // accept transaction
            }
            catch (Exception ex)
            {
                t.Rollback(); // scrap transaction
                throw ex;
            }
            finally
            {
                t_conn.Close();
            }
        }

    }
}
