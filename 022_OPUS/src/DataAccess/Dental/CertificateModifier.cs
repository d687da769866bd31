/*
 * Writes changes to the Certificate table from a data set through the inherited SaveData. One
 * method deletes certificates by GUID; the other saves the single HealthID certificate, which has
 * CertificateType 9. Each method fills the inherited parameter arrays and the insert, update and
 * delete SQL strings, and only then calls SaveData within the same call. UpdateHealthID first asks
 * a separate CertificateFetcher whether sysdatabases must be reached through "master.", and builds
 * its SQL with that prefix.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Dental
{
    public class CertificateModifier : General.OPUSModifier
    {
        #region Constructors

        /// <summary>
        /// Constructor
        /// </summary>
        public CertificateModifier()
        {
        }

        #endregion

        #region Methods:Public

        /// <summary>
        /// Delete a certificate by GUID
        /// </summary>
        /// <param name="updatedDataSet">Data set containing GUID of the certificate to delete</param>
        /// <returns></returns>
        public virtual DataSet DeleteCertificate(DataSet updatedDataSet)
        {
            //Delete command
            deleteParams = new SqlParameter[1];
            // The GUID is read from each row's CertificateGUID column, so the table in the data
            // set needs a column of that name.
            deleteParams[0] = new SqlParameter("@CertificateGUID", SqlDbType.UniqueIdentifier, 0, "CertificateGUID");
            //Modifier string
            InsertString = "";
            UpdateString = "";
            DeleteString = "DELETE Certificate WHERE CertificateGUID = @CertificateGUID";
            SourceTable = "Certificate";   
            CmdType = CommandType.Text;
           
            //Save new row
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// Record new HealthID info - delete any other healthID certificates that may exist.
        /// </summary>
        /// <param name="updatedDataSet">Data set HealthID data</param>
        /// <returns></returns>
        public virtual DataSet UpdateHealthID(DataSet updatedDataSet)
        {
            // Runs its own @@version query before any SQL is built, because the sysdatabases
            // reference depends on the result.
            string masterdb = GetMasterDB();
            //Insert command
            insertParams = new SqlParameter[4];
            insertParams[0] = new SqlParameter("@CertificateGUID", SqlDbType.UniqueIdentifier, 0, "CertificateGUID");
            insertParams[1] = new SqlParameter("@Certificate", SqlDbType.VarBinary, 0, "Certificate");
            insertParams[2] = new SqlParameter("@AuthorizationURL", SqlDbType.VarChar, 500, "AuthorizationURL");
            insertParams[3] = new SqlParameter("@UploadedDate", SqlDbType.DateTime, 0, "UploadedDate");

            // These have the same definitions as insertParams but are separate objects, because
            // ADO.NET lets a SqlParameter belong to only one parameter collection at a time.
            updateParams = new SqlParameter[4];
            updateParams[0] = new SqlParameter("@CertificateGUID", SqlDbType.UniqueIdentifier, 0, "CertificateGUID");
            updateParams[1] = new SqlParameter("@Certificate", SqlDbType.VarBinary, 0, "Certificate");
            updateParams[2] = new SqlParameter("@AuthorizationURL", SqlDbType.VarChar, 500, "AuthorizationURL");
            updateParams[3] = new SqlParameter("@UploadedDate", SqlDbType.DateTime, 0, "UploadedDate");

            // Selects database creation date from master.dbo.sysdatabases
            string sqlDbCrDate = "\r\nDECLARE @DATE DATETIME SET @DATE = (SELECT TOP 1 crdate FROM " 
                + masterdb+ " dbo.sysdatabases sdb WHERE sdb.name = '"
                + (this.LoginInfo.DatabaseName ?? "").Replace("'", "''") + "');\r\n";

            //Modifier string
                InsertString = sqlDbCrDate +
                    "DELETE FROM Certificate WHERE CertificateType = 9 AND CertificateGUID <> @CertificateGUID;\r\n" +
                    "INSERT INTO Certificate (CertificateGUID, BusinessActor_ID, CertificateType, Certificate, PasswordKey, DatabaseCreationDate, AuthorizationURL, UploadedDate) " +
                    "VALUES (@CertificateGUID, NULL, 9, @Certificate, NULL, @DATE, @AuthorizationURL, @UploadedDate)";

                // Like the insert, this first sets @DATE to the creation date of the login's
                // database. Single quotes are doubled, so a name db'x is matched as 'db''x'; a
                // null or unmatched name leaves @DATE NULL. It then deletes every other type 9
                // row, so only the row with this GUID remains as the HealthID. Finally it
                // refreshes DatabaseCreationDate along with the data.
                UpdateString = sqlDbCrDate +
                    "DELETE FROM Certificate WHERE CertificateType = 9 AND CertificateGUID <> @CertificateGUID;\r\n" +
                    "UPDATE Certificate SET Certificate = @Certificate, AuthorizationURL = @AuthorizationURL, DatabaseCreationDate = @DATE, " +
                    "UploadedDate = @UploadedDate WHERE CertificateGUID = @CertificateGUID";

            // There is no delete SQL, because old HealthID rows are removed inside the insert and
            // update statements.
            DeleteString = "";
                SourceTable = "Certificate";               

            CmdType = CommandType.Text;

            //Save new row
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        private string GetMasterDB()
        {
            Dental.CertificateFetcher fetcher = new Dental.CertificateFetcher();
            return fetcher.GetMasterDB();
        }
        #endregion

    } // end of class CertificateModifier
} // end of namespace OPUS.DataAccess.Dental
