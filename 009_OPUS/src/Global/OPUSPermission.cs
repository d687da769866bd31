/*
 * Loads one permission list at a time from the main web service, for a user, the application, an
 * employee or a business, records which kind of owner it came from, and answers bitwise access
 * checks against it. GetPermission does the lookup for both HasAccess overloads. When no list is
 * loaded or the owner type is NotSet, it returns TotalState without looking at any rows. The
 * business overload of HasAccess also calls the web service to check membership. The static
 * helpers ignore the loaded list and compare IDs in the OpusGlobal singleton's active objects and
 * DSControlFiller tables.
 */
using System;
using OPUS;
using OPUS.Main;
using OPUS.Data.Main;
using System.Data;

namespace OPUS.Global
{
    public class OPUSPermission
    {
        /// <summary>
        /// Each Load call replaces this DataSet, so checks always use the most recently loaded
        /// list.
        /// </summary>
        private PermissionByOwnerDS _dsPermission;
        private PermissionOwnerType _permissionOwnerType;
        /// <summary>
        /// The setter is public: setting NotSet makes GetPermission return TotalState even while a
        /// list is loaded.
        /// </summary>
        public PermissionOwnerType PermissionOwnerType {
            get { return _permissionOwnerType; }
            set { _permissionOwnerType= value; }
        }

        public OPUSPermission()
        {
        }

        public void Load(int userId)
        {
            OpusGlobal Global = OpusGlobal.Instance();
            _dsPermission = Global.MainWebService.GetUserPermissionList(userId);
            // A list loaded by user ID is tagged as UserGroup, not as a single user.
            _permissionOwnerType = PermissionOwnerType.UserGroup;
        }

        public void LoadApplicationPermission()
        {
            OpusGlobal Global = OpusGlobal.Instance();
            _dsPermission = Global.MainWebService.GetApplicationPermissionList();
            _permissionOwnerType = PermissionOwnerType.Application;
        }


        public void LoadEmployeePermission(int employeeID)
        {
            OpusGlobal Global = OpusGlobal.Instance();
            _dsPermission = Global.MainWebService.GetEmployeePermissionList(employeeID);
            _permissionOwnerType = PermissionOwnerType.Employee;
        }

        public void LoadBusinessPermission(int businessID)
        {
            OpusGlobal Global = OpusGlobal.Instance();
            _dsPermission = Global.MainWebService.GetBusinessPermissionList(businessID);
            _permissionOwnerType = PermissionOwnerType.Business;
        }
        
         
        /// <summary>
        /// Permission.NotSet always grants access. Otherwise every requested bit must be present. For
        /// example, asking for Create|Modify fails if only Create is granted.
        /// </summary>
        public bool HasAccess(Entity entity, Permission requestedPermission)
        {
            bool retVal = false;

            // Only the exact NotSet value skips the lookup; any other combination of flags is
            // checked bit by bit.
            if (requestedPermission != Permission.NotSet)
            {
                Permission permission = GetPermission(entity);
                // For example, asking for Read|Create when Read|Create|Delete is granted: the AND
                // gives Read|Create, which equals the request, so access is granted.
                retVal = (requestedPermission & permission) == requestedPermission;
            }
            else
            {
                retVal = true;
            }

            return retVal;
        }

        /// <summary>
        /// All grants access to any business. Otherwise Read is required, plus a
        /// server-side check that the active user's employee belongs to the requested business.
        /// </summary>
        public bool HasAccess(Entity entity, int requestedBusiness_ID)
        {
            bool retVal = false;

            Permission permission = GetPermission(entity);
            // Read is required first; without it, the membership lookup below is skipped and the
            // result is false.
            retVal = ((int)Permission.Read & (int)permission) == (int)Permission.Read;
            // All must be present in full. It grants access to any business without calling the
            // web service.
            if (((int)Permission.All&(int)permission)==(int)Permission.All)
            {
                retVal=true;
            }
            else if (retVal) //Kontrollera om man är ansluten till företaget
            {
                //Please note! This method retrieves information from the server and must thus be used with caution, since the permission
                //object itself does not load all business relations.
                DataSet ds = OpusGlobal.Instance().MainWebService.GetBusinessByEmployeeID(OpusGlobal.Instance().ActiveUser.Employee_ID);
                // Reset so that Read alone is not enough without membership of the business.
                retVal = false;

                // There is no break, so the loop scans every row; the result is true if any row's
                // ActorID matches. The "Business" table must exist in the returned DataSet.
                for (int i=0; i < ds.Tables["Business"].Rows.Count; i++)
                {
                    // ActorID is compared by converting it to text and back with Int32.Parse,
                    // which throws FormatException on non-numeric text.
                    if (Int32.Parse(ds.Tables["Business"].Rows[i]["ActorID"].ToString()) == requestedBusiness_ID)
                    {
                        retVal = true;
                    }
                }
            }
            return retVal;
        }

        /// <summary>
        /// With nothing loaded, or an owner type of None, everything is allowed. An entity with no
        /// matching row, or Entity.NONE on a loaded list, gives NotSet. FullControl also adds create, modify
        /// and delete. Only the first matching row counts.
        /// </summary>
        private Permission GetPermission(Entity entity)
        {
            Permission permission = Permission.NotSet;


            // A list must be loaded and the owner type must be set before any row is read.
            // Otherwise the else branch returns TotalState.
            if (_dsPermission != null && this._permissionOwnerType != PermissionOwnerType.NotSet)
            {
                if (entity != Entity.NONE)
                {
                    foreach (PermissionByOwnerDS.PermissionRow dr in _dsPermission.Permission.Rows)
                    {
                        if (dr.PermissionEntity_ID == (int)entity)
                        {
                            permission = (Permission)dr.Permission;
                            // The test is "any shared bit" (> 0), so a stored value that overlaps
                            // FullControl in any bit also gets Create, Modify and Delete added.
                            if (((int)permission & (int)Permission.FullControl) > 0)
                            {
                                permission = permission | Permission.Create | Permission.Modify | Permission.Delete;
                            }
                            break;
                        }
                    }
                }
            }
            else
            {
                permission = Permission.TotalState;
            }

            return permission;
        }

        /// <summary>
        /// True when the active employee's ActorID equals the active user's Employee_ID.
        /// </summary>
        public static bool IsActiveEmployeeConnectedToActiveUser()
        {
            bool isUserTheSame = false;

            OpusGlobal Global = OpusGlobal.Instance();

            if (Global.ActiveEmployee.ActorID == Global.ActiveUser.Employee_ID)
            {
                isUserTheSame = true;
            }
            else
            {
                isUserTheSame = false;
            }

            return isUserTheSame;
        }
        /// <summary>
        /// True when the active employee is the responsible employee (RespEmployee_ID) of the
        /// active customer.
        /// </summary>
        public static bool IsActiveEmployeeConnectedToActiveCustomer()
        {
            bool isUserTheSame = false;

            OpusGlobal Global = OpusGlobal.Instance();

            if (Global.ActiveEmployee.ActorID == Global.ActiveCustomer.RespEmployee_ID)
            {
                isUserTheSame = true;
            }
            else
            {
                isUserTheSame = false;
            }

            return isUserTheSame;
        }
        public static bool IsEmployeeConnectedToActiveUser(Int32 EmployeeID)
        {

            bool isUserTheSame = false;

            OpusGlobal Global = OpusGlobal.Instance();

            if (EmployeeID == Global.ActiveUser.Employee_ID)
            {
                isUserTheSame = true;
            }
            else
            {
                isUserTheSame = false;
            }

            return isUserTheSame;

        }
        /// <summary>
        /// Looks for any business that the user's employee belongs to and that is linked to the
        /// active enterprise, using the BusinessEmployee and EnterpriseBusiness tables.
        /// </summary>
        public static bool IsActiveEnterpriseConnectedToActiveUser()
        {
           
            bool isUserConnectedToEnterprise = false;

            OpusGlobal Global = OpusGlobal.Instance();

            DSControlFiller.EnterpriseBusinessDataTable businessEnterprises = Global.DSControlFiller.EnterpriseBusiness;
            DSControlFiller.BusinessEmployeeDataTable employeeBusinesses = Global.DSControlFiller.BusinessEmployee;

            int enterprise_ID = Global.ActiveEnterprise.ActorID;
            int employee_ID = Global.ActiveUser.Employee_ID;

            // An Employee_ID of 0 or less means the user has no employee, so the result is false.
            if (employee_ID > 0)
            {
                isUserConnectedToEnterprise = false;
                foreach (DSControlFiller.BusinessEmployeeRow dr in employeeBusinesses.Rows)
                {
                    if (dr.Employee_ID == employee_ID)
                    {
                        int business_ID = dr.Business_ID;

                        if (businessEnterprises.FindByEnterprise_IDBusiness_ID(enterprise_ID, business_ID) != null)
                        {
                            isUserConnectedToEnterprise = true;
                            break;
                        }
                    }
                }
            }
            else
            {
                isUserConnectedToEnterprise = false;
            }

            return isUserConnectedToEnterprise;
        }
        /// <summary>
        /// Grants access when the user belongs to the given business, or to any business in the
        /// same district.
        /// </summary>
        public static bool IsDistrictConnectedToActiveUser(int businessID)
        {
            
           
            bool isUserConnectedToDist = IsBusinessConnectedToActiveUser(businessID);

            if (isUserConnectedToDist == false)
            {
                DSControlFiller.DistrictBusinessDataTable businessDistricts = OpusGlobal.Instance().DSControlFiller.DistrictBusiness;

                int temp_district_ID = 0;

                foreach (DSControlFiller.DistrictBusinessRow distBus in businessDistricts.Rows)
                {
                    if (distBus.Business_ID == businessID)
                    {
                        // If the business appears in several district rows, the last one wins. If
                        // it appears in none, temp_district_ID stays 0 and the second loop matches
                        // rows with District_ID 0.
                        temp_district_ID = distBus.District_ID;
                    }
                }



                foreach (DSControlFiller.DistrictBusinessRow distBus in businessDistricts.Rows)
                {
                    if (distBus.District_ID == temp_district_ID)
                    {
                        isUserConnectedToDist = IsBusinessConnectedToActiveUser(distBus.Business_ID);
                    }
                    // Returns as soon as one business in the district is connected to the user.
                    // Rows from other districts leave the flag unchanged.
                    if (isUserConnectedToDist)
                    {
                        return isUserConnectedToDist;
                    }
                }

            }
            return isUserConnectedToDist;
        }
        public static bool IsBusinessConnectedToActiveUser(int businessID)
        {

            bool isBusinessConnected = false;

            OpusGlobal Global = OpusGlobal.Instance();

            DSControlFiller.BusinessEmployeeDataTable employeeBusinesses = Global.DSControlFiller.BusinessEmployee;


            int employee_ID = Global.ActiveUser.Employee_ID;

            if (employee_ID > 0)
            {
                // A key lookup on the business/employee pair; a null result means no link row
                // exists.
                if (employeeBusinesses.FindByBusiness_IDEmployee_ID(businessID, employee_ID) != null)
                {
                    isBusinessConnected = true;
                }
                else
                {
                    isBusinessConnected = false;
                }
            }
            else
            {
                isBusinessConnected = false;
            }

            return isBusinessConnected;
        }
        /// <summary>
        /// The same check as IsBusinessConnectedToActiveUser, applied to the active business's
        /// ActorID.
        /// </summary>
        public static bool IsActiveBusinessConnectedToActiveUser()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            DSControlFiller.BusinessEmployeeDataTable employeeBusinesses = opusGlobal.DSControlFiller.BusinessEmployee;
            return IsBusinessConnectedToActiveUser(opusGlobal.ActiveBusiness.ActorID);
        }
    }
}
