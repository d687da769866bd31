using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;

using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public class CertificateFetcher : General.OPUSFetcher 
    {
        #region Constructors

        /// <summary>
        /// Constructor
        /// </summary>
        public CertificateFetcher()
        {
        }
        #endregion

		#region Methods:Public

        /// <summary>
        /// Retrieves data row from the Certificate table  for HealthID.
        /// </summary>
        /// <returns>A data set with the row</returns>
        /// <remarks></remarks>
        public virtual DataSet GetHealthID()
        {
            DataSetToUse = new DataSet();

            //Define the select command
            SelectString = "SELECT CertificateGUID, Certificate, AuthorizationURL, UploadedDate " +
                "FROM Certificate WHERE CertificateType = 9";

            //Define select command parameters
            selectParamsArrList = new ArrayList();

            //Define table mappings
            ArrayList tableMap = new ArrayList();
            tableMap.Add(new DataTableMapping("Table", "Certificate"));
            tableMapArray = tableMap;

            //Define update source
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;

        }

        /// <summary>
        /// Retrieves all certificates where CertificateType = 1 for the business actor and gets their database creation date (from sys.databases)
        /// </summary>
        /// <param name="businessActorID">ID of the business actor owning the certificate</param>
        /// <returns></returns>
        /// <remarks></remarks>
        public virtual DataSet GetCertificateByBusinessActorID(int businessActorID)
        {
            // This runs its own query through this same fetcher and replaces DataSetToUse and
            // SelectString, so it must come before they are set for the main query.
            string masterdb = GetMasterDB();
            DataSetToUse = new DataSet();

            //Define the select command
            SelectString =
                "Select Certificate.*,name as DatabaseName, crdate as sysDBCreationDate FROM Certificate left join " + masterdb + "dbo.sysdatabases sdb on 1 =  1 " +
                "WHERE CertificateType = 1 AND BusinessActor_ID = @BusinessActor_ID AND sdb.name = '" + (this.LoginInfo.DatabaseName ?? "").Replace("'", "''") + "'";

            //Define select command parameters
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessActor_ID", businessActorID));

            //Define table mappings
            ArrayList tableMap = new ArrayList();
            tableMap.Add(new DataTableMapping("Table", "Certificate"));
            tableMapArray = tableMap;

            //Define update source
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Retrieves certificate from database, found by CertificateGUID
        /// </summary>
        /// <param name="certificateGUID">The unique Guid of the certificate</param>
        /// <returns></returns>
        public virtual DataSet GetCertificateByCertificateGUID(Guid certificateGUID)
        {
            // This must run before the select below is built, because it overwrites the shared
            // query fields.
            string masterdb = GetMasterDB();
            DataSetToUse = new DataSet();

            //Define the select command
            SelectString = "SELECT Certificate.*, " +
                "name AS DatabaseName, crdate AS sysDBCreationDate " +
                "FROM Certificate LEFT JOIN " + masterdb +"dbo.sysdatabases sdb ON 1 = 1 WHERE CertificateGUID = @CertificateGUID " +
                "AND sdb.name = @DatabaseName";

            //Define select command parameters
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@CertificateGUID", certificateGUID));
            // Here the database name is passed as a parameter, not built into the text. A null
            // name leaves the parameter with no value, so the query fails or returns nothing.
            selectParamsArrList.Add(new SqlParameter("@DatabaseName", this.LoginInfo.DatabaseName));

            //Define table mappings
            ArrayList tableMap = new ArrayList();
            tableMap.Add(new DataTableMapping("Table", "Certificate"));
            tableMapArray = tableMap;

            //Define update source
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;

        }

        /// <summary>
        /// Retrieves all certificates with the organisation number and name of their business actor
        /// </summary>
        /// <returns>A data set with all certificates</returns>
        /// <remarks></remarks>
        public virtual DataSet GetCertificateList()
        {
            DataSetToUse = new DataSet();
            
            //Define the select command
            SelectString = 
                "SELECT     Certificate.CertificateGUID, Certificate.BusinessActor_ID, Certificate.CertificateType, Certificate.Certificate, Certificate.PasswordKey, Certificate.DatabaseCreationDate, MainActor.OrgNo, MainActor.DisplayedName "; 
            // The outer join keeps certificates that have no matching MainActor row, with OrgNo
            // and DisplayedName null.
            SelectString += "FROM         Certificate LEFT OUTER JOIN ";
            SelectString += "MainActor ON Certificate.BusinessActor_ID = MainActor.ActorID ";

            //Define table mappings
            ArrayList tableMap = new ArrayList();
            tableMap.Add(new DataTableMapping("Table", "Certificate"));
            tableMapArray = tableMap;

            //Define update source
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Finds out how the master db is referenced via this fetcher, based on the SQL Server version.
        /// </summary>
        /// <returns>"master." for SQL Server 2008, otherwise an empty string</returns>
        /// <remarks></remarks>
        public string GetMasterDB()
        {
            // This replaces DataSetToUse and the query fields of this fetcher, so callers use it
            // before they build their own query.
            DataSetToUse = new DataSet();

            //Define the select command
            SelectString = "SELECT @@version AS Version";

            //Define select command parameters
            selectParamsArrList = new ArrayList();

            //Define table mappings
            ArrayList tableMap = new ArrayList();
            tableMapArray = tableMap;

            //Define update source
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            // This assumes GetData filled the first table with exactly one row. The version text
            // is matched on "2008" only, so every other server version gets an unqualified
            // sysdatabases reference.
            if (DataSetToUse.Tables[0].Rows[0]["Version"].ToString().Contains("2008"))
	        {
                return "master.";
	    	}

            return "";
        }

	    #endregion

    } // end of class CertificateFetcher
} // end of namespace OPUS.DataAccess.Dental
