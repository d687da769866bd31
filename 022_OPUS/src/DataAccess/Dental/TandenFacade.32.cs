using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Xml.Serialization;
using System.Collections.Generic;
using System.Security.Cryptography.X509Certificates;
using System.Web.Services.Protocols; 

using OPUS.Main;
using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Helpers;


namespace OPUS.DataAccess.Dental
{
    using General = OPUS.General;
    public partial class TandenFacade : Base
    {
        





        



        /// <summary>
        /// Saves the dental care contract in a transaction of its own.
        /// </summary>
        public DataSet TandenSaveDentalCareContract(DataSet dsToSave)
        {
            SqlTransaction sqlTransaction = null;
            SqlConnection sqlConn = null;
            try
            {
                sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                sqlConn.Open();
                sqlTransaction = sqlConn.BeginTransaction();
                DataSet returnValue = this.TandenSaveDentalCareContract(dsToSave, ref sqlTransaction, ref sqlConn);
                sqlTransaction.Commit();
                return returnValue;
            }
            catch (Exception)
            {
                if (sqlTransaction != null)
                    sqlTransaction.Rollback();
                return dsToSave;
            }
        }
        public DataSet TandenSaveDentalCareContract(DataSet dsToSave, ref SqlTransaction sqlTransaction, ref SqlConnection sqlConn)
        {
            try
            {
                TandenModifier dmModifier = new TandenModifier();
                dmModifier.LoginInfo = this.LoginInfo;
                DataSet tempDs = dsToSave.GetChanges(DataRowState.Deleted);
                DataSet tempDs2 = null;

                if (tempDs != null && tempDs.Tables.Contains("SeDentalCareContractDiagnosis") && tempDs.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    tempDs = dmModifier.UpdateSeDentalCareContractDiagnosis(sqlConn, sqlTransaction, tempDs);
                }

                if (tempDs != null && tempDs.Tables.Contains("SeDentalCareContractMessage") && tempDs.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    tempDs = dmModifier.UpdateSeDentalCareContractMessage(sqlConn, sqlTransaction, tempDs);
                }

                if (dsToSave != null && dsToSave.Tables.Contains("SeDentalCareContract") &&  dsToSave.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    dsToSave = dmModifier.UpdateSeDentalCareContract(sqlConn, sqlTransaction, dsToSave);
                }

                tempDs2 = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
                if (tempDs2 != null && tempDs2.Tables.Contains("SeDentalCareContractDiagnosis") && tempDs2.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    tempDs2 = dmModifier.UpdateSeDentalCareContractDiagnosis(sqlConn, sqlTransaction, tempDs2);
                    dsToSave.Merge(tempDs2.Tables["SeDentalCareContractDiagnosis"]);
                }

                if (tempDs2 != null && tempDs2.Tables.Contains("SeDentalCareContractMessage") && tempDs2.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    tempDs2 = dmModifier.UpdateSeDentalCareContractMessage(sqlConn, sqlTransaction, tempDs2);
                    dsToSave.Merge(tempDs2.Tables["SeDentalCareContractMessage"]);
                }

                dsToSave.AcceptChanges();
            }
            catch (Exception exc)
            {
                throw exc;
            }
            return dsToSave;
        }
        
    }
}
