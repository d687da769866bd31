/*
 * Reads external service registrations from the ExternalService table, joined to
 * RegExternalService and optionally to Certificate, through the fetch pattern inherited from
 * OPUSFetcher. Each query method sets the inherited shared state (DataSetToUse, SelectString,
 * selectParamsArrList, the table map, the row source and the command type), calls GetData, and
 * then reads the result back from DataSetToUse. Because that state is shared, one call's settings
 * must all be in place before its GetData runs. Helper methods build on the GetExternalServices
 * overloads to check credentials, read URLs and flags, list businesses, or hand an OPEC file to
 * its service implementation.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.Text;
using OPUS.General;
using OPUS.Main;
using System.Net.Http;
using System.Linq;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main.ExternalService;

namespace OPUS.DataAccess.Main
{
    public class ExternalServiceFetcher : OPUSFetcher
    {
        /// <summary>
        /// Default contructor
        /// </summary>
        public ExternalServiceFetcher()
        {
        }

        /// <summary>
        /// This unfiltered overload returns the registration rows with a shorter column list than
        /// CreateSelectStringPartOne. It has no parameters and no ordering. The INNER JOIN leaves
        /// out services that have no RegExternalService row.
        /// </summary>
        public virtual System.Data.DataSet GetExternalServices()
        {
            // Set the resultsdata get in the table
            DataSetToUse = new System.Data.DataSet();

            StringBuilder _selectString = new StringBuilder();

            // The LEFT JOIN keeps registrations without a certificate, and those rows get nulls in
            // the Certificate columns.
            _selectString.AppendLine("SELECT ExternalService.*, ");
            _selectString.AppendLine("URL, URL2, UserName, Password, Certificate_GUID, Active, Business_ID, Certificate ");
            _selectString.AppendLine("FROM ExternalService");
            _selectString.AppendLine("INNER JOIN RegExternalService ON ExternalService.ExternalServiceGUID = RegExternalService.ExternalService_GUID ");
            _selectString.AppendLine("LEFT JOIN Certificate ON RegExternalService.Certificate_GUID = Certificate.CertificateGUID");

            SelectString = _selectString.ToString();
            // The list is replaced even though the query has no placeholders, because the field is
            // shared and would otherwise still hold the parameters of an earlier call.
            selectParamsArrList = new ArrayList();

            // The mapping must be set before GetData so that the result table is named
            // "ExternalService". GetExternalServiceURLFinland looks the table up by that name.
            SetTableMapArray();

            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.StoredProcedure;
            GetData();

            return DataSetToUse;
        }

        public virtual System.Data.DataSet GetExternalServices(ExternalServiceValidFor IsValidFor, int OwnerId)
        {
            DataSetToUse = new System.Data.DataSet();

            StringBuilder _selectString = new StringBuilder();
            
            CreateSelectStringPartOne(_selectString);

            _selectString.AppendLine("WHERE ValidFor = @IsValidFor ");

            // The list must exist before SetValidFor runs, because SetValidFor appends @OwnerId to
            // it.
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@IsValidFor", (int)IsValidFor));

            // The owner clause starts with AND, so this call has to come after the WHERE line and
            // before the ORDER BY.
            SetValidFor(IsValidFor, OwnerId, _selectString);

            _selectString.AppendLine("ORDER BY ServiceID");

            SelectString = _selectString.ToString();

            SetTableMapArray();

            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.StoredProcedure;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// This works like the previous overload but is also narrowed to one service GUID and has
        /// no ORDER BY. The callers below read only the first row.
        /// </summary>
        public virtual System.Data.DataSet GetExternalServices(System.Guid ExternalServiceGUID, ExternalServiceValidFor IsValidFor, int OwnerId)
        {
            DataSetToUse = new System.Data.DataSet();

            StringBuilder _selectString = new StringBuilder();

            CreateSelectStringPartOne(_selectString);

            _selectString.AppendLine("WHERE ExternalService.ExternalServiceGUID = @ExternalServiceGUID ");
            _selectString.AppendLine("AND ValidFor = @IsValidFor");

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ExternalServiceGUID", ExternalServiceGUID));
            selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@IsValidFor", (int)IsValidFor));

            SetValidFor(IsValidFor, OwnerId, _selectString);

            SelectString = _selectString.ToString();

            SetTableMapArray();

            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.StoredProcedure;

            GetData();

            return DataSetToUse;
        }

        public bool HasExternalServiceForskrivningsmodulFilledIn()
        {
            var externalServices = GetExternalServices(Guid.Parse("E76DE60D-73C1-44F5-942C-351C36BB7D09"), ExternalServiceValidFor.OPUS, 0);
            // A missing registration counts as not filled in; otherwise only the first row is
            // checked.
            if (externalServices.Tables[0].Rows.Count < 1)
            {
                return false;
            }
            return HasFilledInUserNamePassword(externalServices.Tables[0].Rows[0]);
        }

        /// <summary>
        /// A businessId of zero or more restricts the lookup to that business's row, while a
        /// negative id drops the owner filter. Unlike the check above, this one also requires URL.
        /// </summary>
        public bool HasExternalServicePrivilixFilledIn(int businessId)
        {
            var externalServices = GetExternalServices(Guid.Parse("EC9B6B4F-3129-4FE6-B97F-E6D099E62356"), ExternalServiceValidFor.Business, businessId);
            if (externalServices.Tables[0].Rows.Count < 1)
            {
                return false;
            }
            return HasFilledInUrlUserNamePassword(externalServices.Tables[0].Rows[0]);
        }

        private bool HasFilledInUrlUserNamePassword(System.Data.DataRow dataRow)
        {
            // The values pass through OpusConvertDBNull.NullToString before the whitespace test,
            // so a value of only spaces counts as missing.
            var url = OpusConvertDBNull.NullToString(dataRow["URL"]);
            var userName = OpusConvertDBNull.NullToString(dataRow["UserName"]);
            var password = OpusConvertDBNull.NullToString(dataRow["Password"]);
            if (!String.IsNullOrWhiteSpace(url) &&
                !String.IsNullOrWhiteSpace(userName) &&
                !String.IsNullOrWhiteSpace(password))
            {
                return true;
            }

            return false;
        }
        /// <summary>
        /// This applies the same rule as HasFilledInUrlUserNamePassword without the URL check.
        /// </summary>
        private bool HasFilledInUserNamePassword(System.Data.DataRow dataRow)
        {
            var userName = OpusConvertDBNull.NullToString(dataRow["UserName"]);
            var password = OpusConvertDBNull.NullToString(dataRow["Password"]);
            if (!String.IsNullOrWhiteSpace(userName) &&
                !String.IsNullOrWhiteSpace(password))
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// This builds the shared start of the filtered queries, with a wider column list than the
        /// unfiltered overload. It ends after the joins so that callers can append WHERE next.
        /// AppendLine keeps each fragment on its own line, which keeps the SQL words apart.
        /// </summary>
        private static void CreateSelectStringPartOne(StringBuilder sql)
        {
            sql.AppendLine("SELECT ExternalService.*, ");
            sql.AppendLine("URL, URL2, UserName, Password, Certificate_GUID, CertificateType, Certificate, PasswordKey, Active, ButtonCaptions, TestMode, ExternalSourceId, ProxyAddress, ExternalOrderId, RegExternalServiceGUID, ");
            sql.AppendLine("BellarenExternalID, BellarenDivision, BellarenVoucherType, BellarenUserName, MerchantID ");

            sql.AppendLine("FROM ExternalService");
            sql.AppendLine("INNER JOIN RegExternalService ON ExternalService.ExternalServiceGUID = RegExternalService.ExternalService_GUID ");
            sql.AppendLine("LEFT JOIN Certificate ON RegExternalService.Certificate_GUID = Certificate.CertificateGUID");
        }

        /// <summary>
        /// The method loads OPUS registrations for all owners and lets GetDetailsForExternalService
        /// fill the ref values. It then uses only the returned test value to get the OPEC
        /// implementation and send. A successful send returns that implementation's response. Any
        /// exception is caught, and the local response is returned with info set to the prefixed
        /// message.
        /// </summary>
        public OpusResponse SendOpecXml(string xmlFileToSend)
        {
            OpusResponse response = new OpusResponse();
            try
            {
                string urlMain = "";
                string urlAlternative = "";
                bool testMode = false;
                string test = "";
                Hashtable hashCertificate = new Hashtable();
                bool isDefault = false;

                // An owner of -1 skips the owner filter in SetValidFor.
                var dtExternalServices = this.GetExternalServices(ExternalServiceValidFor.OPUS, -1);
                ExternalServiceImplemenatation.GetDetailsForExternalService(ExternalServiceImplemenatation.ExternalServiceTypeID.OPEC,
                                                                            ExternalServiceValidFor.OPUS,
                                                                            -1,
                                                                            ref urlMain,
                                                                            ref urlAlternative,
                                                                            ref testMode,
                                                                            ref test,
                                                                            ref hashCertificate,
                                                                            ref dtExternalServices,
                                                                            ref isDefault);

                OpecExternalService opec = (OpecExternalService)ExternalServiceImplemenatation.Instance(ExternalServiceImplemenatation.ExternalServiceTypeID.OPEC, test);
                return opec.SendOpecXml(xmlFileToSend, -1, "", "");

            }
            catch (Exception exc)
            {
                response.info = "Error while sending file. " + exc.Message;
            }

            return response;
        }

        private void SetValidFor(ExternalServiceValidFor IsValidFor, int OwnerId, StringBuilder _selectString)
        {
            if (OwnerId > -1)
            {
                selectParamsArrList.Add(new SqlParameter("@OwnerId", OwnerId));

                switch (IsValidFor)
                {
                    case ExternalServiceValidFor.Business:
                        {
                            _selectString.AppendLine(" AND Business_ID = @OwnerId");
                            break;
                        }
                    case ExternalServiceValidFor.Employee:
                        {
                            _selectString.AppendLine(" AND Employee_ID = @OwnerId");
                            break;
                        }
                    case ExternalServiceValidFor.User:
                        {
                            _selectString.AppendLine(" AND User_ID = @OwnerId");
                            break;
                        }
                }
            }
        }

        /// <summary>
        /// This filters the unfiltered result in memory with DataTable.Select on the GUID. It
        /// returns an empty string when no row matches or when URL is null, because
        /// Field&lt;string&gt; yields null for DBNull.
        /// </summary>
        public string GetExternalServiceURLFinland()
        {
            string URL = "";
            var rows = GetExternalServices().Tables["ExternalService"].Select("ExternalServiceGUID = 'b1f16359-a47f-4f5f-a12a-cb9eb0477632'");
            if (rows.Length > 0)
                URL = rows[0].Field<string>("URL") ?? "";
            return URL;
        }

        public bool GetExternalServiceEArchiveFinlandIsActive()
        {
            bool EArchiveFinlandIsActive = false;
            // This returns false when no registration row matches the GUID.
            var rows = GetExternalServices().Tables["ExternalService"].Select("ExternalServiceGUID = '6F41B03F-8039-4FBA-8931-C124729AA6FB'");
            if (rows.Length > 0)
                EArchiveFinlandIsActive = rows[0].Field<Boolean>("Active");
            return EArchiveFinlandIsActive;
        }

        /// <summary>
        /// On success, krrUrl comes from URL, authorizationUrl from URL2 and externalId from
        /// ExternalOrderId. It returns false when there is no row or any of the three is blank. In
        /// the blank case, the ref variables have already been overwritten. Trailing slashes are
        /// stripped only when it returns true.
        /// </summary>
        public bool GetExternalServiceKRR(ref string krrUrl, ref string authorizationUrl, ref string externalId)
        {
            var table = GetExternalServices(Guid.Parse("2C033D82-5D0C-420F-8D30-266990E083AC"), ExternalServiceValidFor.OPUS, -1).Tables[0];
            if (table.Rows.Count == 0)
            {
                return false;
            }
            krrUrl = OpusConvertDBNull.NullToString(table.Rows[0]["URL"]);
            authorizationUrl = OpusConvertDBNull.NullToString(table.Rows[0]["URL2"]);
            externalId = OpusConvertDBNull.NullToString(table.Rows[0]["ExternalOrderId"]);

            if (string.IsNullOrWhiteSpace(krrUrl) || string.IsNullOrWhiteSpace(authorizationUrl) || string.IsNullOrWhiteSpace(externalId))
            {
                return false;
            }

            krrUrl = RemoveTrailingSlashes(krrUrl);
            authorizationUrl = RemoveTrailingSlashes(authorizationUrl);
            return true;
        }

        private string RemoveTrailingSlashes(string url)
        {
            // This removes one slash per pass, so "a/b//" becomes "a/b" and "///" becomes "". The
            // length check stops the loop at the empty string.
            while (url.Length > 0 && url.Last() == '/')
            {
                url = url.Substring(0, url.Length - 1);
            }
            return url;
        }

        /// <summary>
        /// This lists the Business_ID of each registration of the given GUID, with the GUID sent as
        /// a string parameter. Null ids are filtered in SQL, so Field&lt;int&gt; never meets
        /// DBNull. The table is read by index even though the map names it ExternalService.
        /// </summary>
        public virtual List<int> GetBusinessWithRegistratedExternalService(string externalServiceGuid)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT Business_ID FROM RegExternalService WHERE ExternalService_GUID = @ExternalServiceGUID AND Business_ID IS NOT NULL";
            selectParamsArrList = new ArrayList {new System.Data.SqlClient.SqlParameter("@ExternalServiceGUID", externalServiceGuid)};
            SetTableMapArray();
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.StoredProcedure;
            GetData();
            return DataSetToUse.Tables[0].AsEnumerable().Select(r => r.Field<int>("Business_ID")).ToList();
        }

        /// <summary>
        /// This returns the Business_ID of each Permission row that has this entity and Permission
        /// 32, kept in row order and including duplicates.
        /// </summary>
        public List<int> GetBusinessesWithLicence(int permissionEntityID)
        {
            DataSetToUse = new System.Data.DataSet();
            SelectString = "SELECT Business_ID FROM Permission WHERE PermissionEntity_ID = @PermissionEntityID AND Permission = 32";
            selectParamsArrList = new ArrayList { new System.Data.SqlClient.SqlParameter("@PermissionEntityID", permissionEntityID) };
            SetTableMapArray();
            UpdRowSource = System.Data.UpdateRowSource.OutputParameters;
            CmdType = System.Data.CommandType.StoredProcedure;
            GetData();
            return DataSetToUse.Tables[0].AsEnumerable().Select(r => r.Field<int>("Business_ID")).ToList();
        }

        /// <summary>
        /// Set the ArrayList "TableMapArray" which is used in Fetch()
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            // Set the Tables generated
            tableMapArray = new ArrayList();
            // "Table" is the default name a DataAdapter gives the first result set, so this
            // mapping renames that set to ExternalService.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "ExternalService"));
        }
    }
}
