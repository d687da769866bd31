using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main {
    /// <summary>
    /// Fetches TBA service data.
    /// </summary>
	public class TbaFetcher : OPUSFetcher {

        public TbaFetcher() { }

        /// <summary>
        /// Gets all the TBA Business Types.
        /// </summary>
        /// <returns></returns>
        public virtual DataSet GetTbaBusinessTypes()
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                                       ("Table", "TbaBusinessType"));

            // Only rows of coding system 9040 count as business types; the result is mapped to the
            // table name TbaBusinessType, not TbaServiceType.
            SelectString = @"SELECT * FROM TbaServiceType WHERE CodingSystem = 9040 ORDER BY SortOrder";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets all TBA Business Types
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Gets all the TBA Services, and which Business Types that have the services.
        /// </summary>
        /// <returns></returns>
        public virtual DataSet GetTbaServices()
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "lnkTbaBusinessTypeEhelseCodingSystem"));

            // One row per link and service pair, so a service linked to several business types
            // appears once for each, ordered by the link's sort order first.
            SelectString = "SELECT * FROM lnkTbaBusinessTypeEhelseCodingSystem lnk "
                + "    JOIN TbaServiceType st ON lnk.EhelseCodingSystem_Guid = st.EhelseCodingSystem_Guid "
                + "ORDER BY lnk.SortOrder, CodingSystem, st.SortOrder ";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;
            
            //Gets all TBA Services
            GetData();

            return DataSetToUse;
        }
        
        /// <summary>
        /// Gets all the TBA Services for business.
        /// </summary>
        /// <returns></returns>
        public virtual DataSet GetTbaServicesForBusiness()
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                                       ("Table", "TbaServiceType"));

            // DisplayedName is built as "Code Description CodingSystem". If Code or Description is
            // NULL, the whole name is NULL, because string concatenation with NULL yields NULL
            // under default SQL Server settings.
            SelectString = "SELECT *, "
                + " (Code + ' ' + [Description] + ' ' + CAST(CodingSystem AS VARCHAR)) AS DisplayedName "
                + " FROM TbaServiceType WHERE CodingSystem IN (8669, 8666) "
                + " ORDER BY CodingSystem DESC, SortOrder";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets all TBA Services
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Gets services specific for a business
        /// </summary>
        /// <param name="businessID">Actor ID of business</param>
        /// <param name="employeeID">Actor ID of provider</param>
        public DataSet GetTbaServicesForBusinessAndEmployee(int businessID, int employeeID)
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList
            {
                new SqlParameter("@BusinessID", businessID),
                new SqlParameter("@EmployeeID", employeeID)
            };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table", "CustomerTbaServiceType"));

            // A service is returned only if it has not expired and the employee is linked to it.
            // The EXISTS test means the employee's several links give one row per service, not one
            // per link.
            SelectString = "SELECT CST.*, " +
                           " (TST.Code + ' ' + TST.[Description] + ' ' + CAST(TST.CodingSystem AS VARCHAR)) AS DisplayedName, " +
                           " TST.[Description] AS ServiceName " +
                           " FROM CustomerTbaServiceType CST " +
                           " LEFT JOIN TbaServiceType TST ON CST.ServiceType_Guid = TST.ServiceTypeGuid " +
                           " WHERE Actor_Id = @BusinessID " +
                           " AND (ExpiryDate IS NULL OR ExpiryDate > GETDATE()) " +
                           "AND EXISTS (SELECT Employee_ID FROM lnkCustomerTbaServiceTypeEmployee LNK " +
                           "   WHERE LNK.CustomerTbaServiceType_Guid = CustomerTbaServiceTypeGuid AND LNK.Employee_ID = @EmployeeID); ";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets all TBA Customer Services For Actor
            GetData();

            return DataSetToUse;
        }
        
        /// <summary>
        /// Gets all the TBA Customer Services, based on ActorID.
        /// </summary>
        /// <returns></returns>
        public virtual DataSet GetTbaCustomerServices(int actorId)
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList
            {
                new SqlParameter("@ActorId", actorId)
            };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table", "CustomerTbaServiceType"));

            // This join matches on BusinessType_Guid, not ServiceType_Guid, so the description
            // shown is the business type's. Expired services are included.
            SelectString = "SELECT cst.*, tst.Description As BusinessTypeDescription FROM CustomerTbaServiceType cst "
                + "    LEFT JOIN TbaServiceType tst ON cst.BusinessType_Guid = tst.ServiceTypeGuid WHERE Actor_Id = @ActorId ";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets all TBA Customer Services For Actor
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Gets communication party services. This method has been made to satisfy the needs of the communication parties search.
        /// </summary>
        /// <returns></returns>
        public DataSet GetCommunicationPartyServices()
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table", "TbaServiceType"));

            // The first half gives one row per active, unexpired service of each actor of type
            // -16, with the service HER ID in EmailExtranet. The second half gives one row per
            // such actor itself, with ParentActorID NULL. UNION removes exact duplicate rows, and
            // both halves are sorted together by BusinessName.
            SelectString = @"
SELECT ActorID AS ParentActorID, ActorID, '' AS CompanyName, TST.[Description] AS Service,
  OrgNo, '' AS Title, '' AS FirstName, '' AS LastName, 
  CST.HerId AS EmailExtranet, ActorType, 
  CompanyName AS BusinessName, EmailExtranet AS BusinessHerId FROM Customer C
INNER JOIN CustomerTbaServiceType CST ON CST.Actor_Id = C.ActorID
INNER JOIN TbaServiceType TST ON TST.ServiceTypeGuid = CST.ServiceType_Guid
WHERE ActorType = -16 AND Active = 1 AND (CST.ExpiryDate IS NULL OR CST.ExpiryDate > GETDATE())
UNION 
SELECT NULL AS ParentActorID, ActorID, CompanyName, '' AS Service, OrgNo, Title, FirstName, LastName, EmailExtranet, ActorType, 
  CompanyName AS BusinessName, EmailExtranet AS BusinessHerId FROM Customer C
WHERE ActorType = -16 AND Active = 1
ORDER BY BusinessName;
";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets all TBA Customer Services For Actor
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Gets internal communication party services. This method has been made to satisfy the needs of the communication party search.
        /// </summary>
        /// <returns></returns>
        public DataSet GetInternalCommunicationPartyServices()
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table", "TbaServiceType"));

            // The first half gives one row per employee link to an unexpired service, parented by
            // the business's actor ID. Because it uses only LEFT JOINs, a link whose service or
            // actors are missing still yields a row with NULLs. The expiry filter is applied after
            // the joins, so a link with no matching customer service has a NULL expiry date and is
            // kept. The second half lists active actors of type -11 that have at least one known
            // service type, whether expired or not. An actor with several such services appears
            // only once, because UNION merges identical rows.
            SelectString = @"
SELECT Actor_Id AS ParentActorID, 
       NULL AS ActorId, 
       '' AS CompanyName, 
       TST.Description AS Service, 
       MAB.OrgNo AS OrgNo, 
       '' AS Title, 
       '' AS FirstName, 
       '' AS LastName, 
       HerId AS EmailExtranet, 
       MA.ActorType, 
       MAB.CompanyName AS BusinessName, 
       MAB.EmailExtranet AS BusinessHerId,
       BA.Enterprise_ID AS EnterpriseActorID
FROM lnkCustomerTbaServiceTypeEmployee L
     LEFT JOIN CustomerTbaServiceType CST ON L.CustomerTbaServiceType_Guid = CST.CustomerTbaServiceTypeGuid
     LEFT JOIN TbaServiceType TST ON CST.ServiceType_Guid = TST.ServiceTypeGuid
     LEFT JOIN MainActor MA ON L.Employee_ID = MA.ActorID
	 LEFT JOIN MainActor MAB ON CST.Actor_Id = MAB.ActorID
	 LEFT JOIN BusinessActor BA ON MAB.ActorID = BA.ActorID
WHERE (CST.ExpiryDate IS NULL
      OR CST.ExpiryDate > GETDATE())

UNION

SELECT NULL AS ParentActorID, 
       ActorID, 
       CompanyName, 
       '' AS Service, 
       OrgNo, 
       Title, 
       FirstName, 
       LastName, 
       EmailExtranet, 
       ActorType, 
       CompanyName AS BusinessName, 
       NULL AS BusinessHerId,
       NULL AS EnterpriseActorID
FROM MainActor MA
     LEFT JOIN CustomerTbaServiceType CST ON MA.ActorID = CST.Actor_Id
     LEFT JOIN TbaServiceType TST ON TST.ServiceTypeGuid = CST.ServiceType_Guid
WHERE MA.ActorType = -11
      AND MA.Active = 1
      AND TST.ServiceTypeGuid IS NOT NULL
ORDER BY BusinessName;";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets all TBA Customer Services For Actor
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Determines whether a business has an active tba service with a herid.
        /// </summary>
        /// <param name="businessID">The business ID.</param>
        /// <returns>
        /// 	<c>true</c> if [has active tba service with herID] [the specified business ID]; otherwise, <c>false</c>.
        /// </returns>
        public bool HasActiveTbaServiceWithHerId(int businessID)
        {
            // Expired services are hidden. Providers are not used here, but the query for them
            // still runs.
            DataSet models = GetBusinessTbaServiceTypeModelData(businessID, true, false);
            // Both NULL and empty HER IDs are treated as absent.
            return models.Tables["CustomerTbaServiceType"].Select("HerID IS NOT NULL AND HerID <> ''").Length != 0;
        }

        /// <summary>
        /// Creates the description for business tba service.
        /// </summary>
        /// <param name="businessId">The business actor id.</param>
        public DataSet GetBusinessTbaServiceDescription(int businessId)
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList
            {
                new SqlParameter("@BusinessID", businessId)
            };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table", "CustomerTbaServiceType"));

            // Only unexpired services of actors of type -11 are returned. ServiceDescription is
            // NULL when either the HER ID or the description is NULL.
            var sql = @"
SELECT Actor_Id, CST.HerId, (CST.HerId + ' ' + TST.[Description]) AS ServiceDescription, TST.[Description] AS ServiceName 
FROM CustomerTbaServiceType CST
     JOIN MainActor M ON M.ActorID = CST.Actor_Id
     LEFT JOIN TbaServiceType TST ON TST.ServiceTypeGuid = CST.ServiceType_Guid
WHERE (ExpiryDate IS NULL OR ExpiryDate > GETDATE()) AND M.ActorType = -11";
            // A business ID of 0 means all businesses; the parameter is still supplied but goes
            // unused.
            if (businessId != 0)
                sql += " AND Actor_Id = @BusinessID";

            sql += " ORDER BY TST.Description, CST.HerId";

            SelectString = sql;

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets all TBA Customer Services For Actor
            GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Gets the model data for the business tba service
        /// </summary>
        /// <param name="businessID">The business ID.</param>
        /// <param name="hideInactiveServices">if set to <c>true</c> [hide inactive services].</param>
        /// <param name="showInactiveProviders">if set to <c>true</c> [show inactive providers].</param>
        public DataSet GetBusinessTbaServiceTypeModelData(int businessID, bool hideInactiveServices, bool showInactiveProviders)
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            // The batch returns three result sets, which map in order to Table, Table1 and Table2
            // below. Changing the order of the SELECTs changes which table name each one gets.
            selectParamsArrList = new ArrayList
            {
                new SqlParameter("@BusinessID", businessID)
            };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table", "CustomerTbaServiceType"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table1", "lnkCustomerTbaServiceTypeEmployee"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table2", "EmployeeList"));

            var select = "SELECT CST.*, "
                + " (TST.Code + ' ' + TST.[Description] + ' ' + CAST(TST.CodingSystem AS VARCHAR)) AS DisplayedName "
                + "FROM CustomerTbaServiceType CST "
                + " LEFT JOIN TbaServiceType TST ON TST.ServiceTypeGuid = CST.ServiceType_Guid "
                + "WHERE Actor_Id = @BusinessID";

            // When this is false, expired services are also returned. The link table below is
            // never filtered by expiry, so it can hold links to expired services that are absent
            // from the first table.
            if (hideInactiveServices)
            {
                select += " AND (ExpiryDate IS NULL OR ExpiryDate > GETDATE())";
            }

            select += @"
ORDER BY TST.CodingSystem DESC, TST.Code, TST.Description;

SELECT L.* FROM lnkCustomerTbaServiceTypeEmployee L 
WHERE L.CustomerTbaServiceType_Guid IN (SELECT CustomerTbaServiceTypeGuid FROM CustomerTbaServiceType WHERE Actor_Id = @BusinessID);

SELECT M.ActorID, M.DisplayedName FROM MainActor M 
INNER JOIN lnkEmployeeBusiness L ON M.ActorID = L.Employee_ID AND M.ActorType = -10 
INNER JOIN EmployeeActor E ON M.ActorID = E.ActorID AND E.EmployeeNo <> 0
WHERE L.Business_ID = @BusinessID";

            // This condition is appended to the last SELECT, so it only affects the employee list.
            if (!showInactiveProviders)
            {
                select += " AND M.Active = 1";
            }

            SelectString = select;

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets all TBA Customer Services For Actor
            GetData();
            // The link table is given a composite key on its first two columns, which are taken by
            // position from L.*. Callers can then find a link by service and employee, and adding
            // a duplicate of the same pair fails. This relies on the column order of
            // lnkCustomerTbaServiceTypeEmployee.
            DataSetToUse.Tables[1].PrimaryKey = new[]
            {
                DataSetToUse.Tables[1].Columns[0],
                DataSetToUse.Tables[1].Columns[1]
            };
            return DataSetToUse;
        }
        
        /// <summary>
        /// Determines if the given value is a service HER ID.
        /// </summary>
        /// <param name="herId">The her id.</param>
        /// <returns><c>true</c> if [is service her ID] [the specified her id]; otherwise, <c>false</c>.</returns>
        public bool IsServiceHerId(string herId)
        {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList
                                { new SqlParameter("@HerId", herId) };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                                       ("Table", "CustomerTbaServiceType"));

            // Expired services also count. A NULL herId matches no row, because comparing with
            // NULL is never true.
            SelectString = "SELECT TOP 1 HerId FROM CustomerTbaServiceType WHERE HerId = @HerId";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets all TBA Services
            GetData();

            // The result is false both when no table came back and when the table is empty.
            return DataSetToUse.Tables.Count > 0 && DataSetToUse.Tables[0].Rows.Count > 0;
        }

        /// <summary>
        /// Gets the customers with service her id.
        /// </summary>
        /// <param name="herId">The her id.</param>
        public DataSet GetCustomersWithServiceHerId(string herId)
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList
                                { new SqlParameter("@HerId", herId) };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                                       ("Table", "CustomerTbaServiceType"));

            // Only unexpired services are returned, and several customers may share one HER ID.
            SelectString = "SELECT * FROM CustomerTbaServiceType WHERE HerId = @HerId AND (ExpiryDate IS NULL OR ExpiryDate > GETDATE())";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets all TBA Services
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Gets the TBA service providers that has the supplied customer TBA service type guid
        /// </summary>
        /// <param name="customerTbaServiceTypeGuid">The customer TBA service type</param>
        public virtual DataSet GetProvidersConnectedToService(Guid customerTbaServiceTypeGuid)
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@CustomerTbaServiceTypeGuid", customerTbaServiceTypeGuid));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                                       ("Table", "Provider"));

            // The WHERE clause names the column without a prefix, which resolves to the cts alias,
            // the only joined table that has it.
            SelectString = @"
SELECT emp.ActorID, emp.DisplayedName 
FROM Employee emp
    INNER JOIN lnkCustomerTbaServiceTypeEmployee lnk ON lnk.Employee_ID = emp.ActorID
    INNER JOIN CustomerTbaServiceType cts ON cts.CustomerTbaServiceTypeGuid = lnk.CustomerTbaServiceType_Guid
WHERE CustomerTbaServiceTypeGuid = @CustomerTbaServiceTypeGuid";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }        
        
        /// <summary>
        /// Gets the TBA service name based on the TBA service guid
        /// </summary>
        /// <param name="serviceTypeGuid">The service type guid</param>
        public virtual DataSet GetTbaServiceName(Guid serviceTypeGuid)
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList
            {
                new SqlParameter("@ServiceTypeGuid", serviceTypeGuid)
            };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table", "TbaServiceType"));

            SelectString = @"
SELECT ServiceTypeGuid, Description 
FROM TbaServiceType
WHERE ServiceTypeGuid = @ServiceTypeGuid";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Gets the TBA service name based on HER ID
        /// </summary>
        /// <param name="herId">The HER ID string value</param>
        public virtual DataSet GetTbaService(string herId)
        {
            //Instantiate DataSet
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList
            {
                new SqlParameter("@HerId", herId)
            };

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table", "TbaServiceType"));

            // Despite the name, this returns full service type rows. It gives one row per employee
            // linked to a service with this HER ID, so the same type can repeat. Expiry is not
            // checked.
            SelectString = @"
SELECT tst.*
FROM Employee emp
    INNER JOIN lnkCustomerTbaServiceTypeEmployee lnk ON lnk.Employee_ID = emp.ActorID
    INNER JOIN CustomerTbaServiceType cts ON cts.CustomerTbaServiceTypeGuid = lnk.CustomerTbaServiceType_Guid
	INNER JOIN TbaServiceType tst ON tst.ServiceTypeGuid = cts.ServiceType_Guid
WHERE cts.HerId = @HerId";

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }
    }
}
