/*
 * Server-facing entry points for license profiles, businesses and employees. Each query or update
 * method creates a new fetcher, services object or OPUS.DataAccess.Internal.Facade and copies the
 * login info onto it. It then returns that single call's result, and on any exception hands it to
 * HandleError and returns null. Reads go through LicenseProfileFetcher, LicenseProfileServices,
 * LicenseProfileXmlServices, PermissionIntServices, BusinessFetcher and EmployeeFetcher, and every
 * Update method goes through the data-access Facade. Nothing is cached, so calls are independent
 * and need no set order.
 */
using System;
using OPUS.DataAccess;
using System.Data;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Internal;
using OPUS.Main;
using OPUS.Data.Main;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Security.Cryptography;



namespace OPUS.Server.Facade
{
    /// <summary>
    /// Derives from Base, which supplies HandleError together with both the loginInfo field and the
    /// LoginInfo property used below.
    /// </summary>
    public class Internal : Base
    {
        public Internal()
        {

        }

        public void Test()
        {
            try
            {
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        public DataSet GetOPUSIDEmployee(int opusID, int licenseprofileID)
        {
            try
            {
                LicenseProfileFetcher fetcher = new LicenseProfileFetcher();
                // The license-profile and permission reads, from here through
                // GetLicensePermissionByID, read the loginInfo field directly. The Update methods
                // and the Business and Employee reads use the LoginInfo property instead.
                fetcher.LoginInfo = this.loginInfo;
                return fetcher.GetOPUSIDEmployee(opusID, licenseprofileID);
            }
            catch (Exception e)
            {
                // A caught exception yields null, which the caller cannot tell apart from a null
                // that the fetcher itself returned.
                this.HandleError(e);
                return null;
            }
        }

        public DataSet GetOPUSIDBusiness(int opusID, int licenseprofileID)
        {
            try
            {
                LicenseProfileFetcher fetcher = new LicenseProfileFetcher();
                fetcher.LoginInfo = this.loginInfo;
                return fetcher.GetOPUSIDBusiness(opusID, licenseprofileID);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return null;
            }
        }

        public DataSet GetLicenseProfileByPatient(int patientID)
        {
            try
            {
                OPUS.Server.Facade.LicenseProfileServices services = new OPUS.Server.Facade.LicenseProfileServices();
                services.LoginInfo = this.loginInfo;
                return services.GetLicenseProfileByPatient(patientID);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return null;
            }
        }

        public DataSet UpdateLicenseProfile(DataSet dataSet)
        {
            try
            {
                // The caller's DataSet goes unchanged to UpdateDynamicLicenseProfile, and the
                // DataSet that call returns is passed back, or null after a handled exception.
                OPUS.DataAccess.Internal.Facade facade = new OPUS.DataAccess.Internal.Facade();
                facade.LoginInfo = this.LoginInfo;
                return facade.UpdateDynamicLicenseProfile(dataSet);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return null;
            }
        }

        public DataSet UpdateLicenseProfileAndGenerateXml(DataSet dataSet, int userID, string notes)
        {
            try
            {
                // This is the same update path as UpdateLicenseProfile, but through
                // UpdateDynamicAndGenerateXml, which also receives userID and notes.
                OPUS.DataAccess.Internal.Facade facade = new OPUS.DataAccess.Internal.Facade();
                facade.LoginInfo = this.LoginInfo;
                return facade.UpdateDynamicAndGenerateXml(dataSet, userID, notes);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return null;
            }
        }

        public DataSet UpdateLicenseProfileXml(DataSet dataSet)
        {
            try
            {
                // Writes through the Facade's UpdateLicenseProfileXml rather than through the
                // dynamic update used by the two methods above.
                OPUS.DataAccess.Internal.Facade facade = new OPUS.DataAccess.Internal.Facade();
                facade.LoginInfo = this.LoginInfo;
                return facade.UpdateLicenseProfileXml(dataSet);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return null;
            }
        }

        public DataSet GetCurrentLicenseProfileXml(int licenseprofile)
        {
            try
            {
                LicenseProfileServices services = new LicenseProfileServices();
                services.LoginInfo = this.loginInfo;
                return services.GetCurrentLicenseProfileXml(licenseprofile);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return null;
            }
        }

        public DataSet GetLicenseProfileXmlById(int licenceProdileXmlId)
        {
            try
            {
                // Both XML reads pass licenceProdileXmlId to LicenseProfileXmlServices; this one
                // returns the result as a DataSet, and the next returns it as a byte array.
                LicenseProfileXmlServices services = new LicenseProfileXmlServices();
                services.LoginInfo = this.loginInfo;
                return services.GetLicenseProfileXml(licenceProdileXmlId);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return null;
            }
        }

        public byte[] GetLicenseProfileXmlString(int licenceProdileXmlId)
        {
            try
            {
                LicenseProfileXmlServices services = new LicenseProfileXmlServices();
                services.LoginInfo = this.loginInfo;
                return services.GetLicenseProfileXmlString(licenceProdileXmlId);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return null;
            }
        }

        public PermissionDS GetLicensePermissionByID(int licenseProfileId)
        {
            try
            {
                // Returns the typed PermissionDS from PermissionIntServices instead of a plain
                // DataSet, or null after a handled exception.
                PermissionIntServices services = new PermissionIntServices();
                services.LoginInfo = this.loginInfo;
                return services.GetLicensePermissionByID(licenseProfileId);
            }
            catch (Exception e)
            {
                this.HandleError(e);
                return null;
            }
        }

        public DataSet GetBusinessById(int BusinessId)
        {
            try
            {
                BusinessFetcher fetcher = new BusinessFetcher();
                fetcher.LoginInfo = LoginInfo;
                // Each Business and Employee read hands its fetcher a new, empty DataSet, so no
                // DataSet instance is shared between calls.
                return fetcher.GetBusinessByID(BusinessId, new DataSet());
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        public DataSet GetBusinessByLicenseProfilesId(int licenseProfileId)
        {
            try
            {
                BusinessFetcher fetcher = new BusinessFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetBusinessByLicenseProfileId(licenseProfileId, new DataSet());
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        public DataSet GetBusinessList()
        {
            try
            {
                BusinessFetcher fetcher = new BusinessFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetBusinessList(new DataSet());
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        public DataSet UpdateBusiness(DataSet dataSet)
        {
            try
            {
                // Business and employee updates use separate Facade methods,
                // UpdateDynamicBusinessInt and UpdateDynamicEmployeeInt. Both have the same
                // DataSet-in, DataSet-out shape as the license-profile updates.
                OPUS.DataAccess.Internal.Facade facade = new OPUS.DataAccess.Internal.Facade();
                facade.LoginInfo = LoginInfo;
                return facade.UpdateDynamicBusinessInt(dataSet);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }


        public DataSet GetEmployeeById(int employeeId)
        {
            try
            {
                EmployeeFetcher fetcher = new EmployeeFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetEmployeeByID(employeeId, new DataSet());
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        public DataSet GetEmployeeByLicenseProfilesId(int licenseProfileId)
        {
            try
            {
                EmployeeFetcher fetcher = new EmployeeFetcher();
                fetcher.LoginInfo = LoginInfo;
                // Looks the employee up by license profile id rather than by the employee id that
                // GetEmployeeById uses.
                return fetcher.GetEmployeeByLicenseProfileID(licenseProfileId, new DataSet());
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        public DataSet UpdateEmployee(DataSet dataSet)
        {
            try
            {
                OPUS.DataAccess.Internal.Facade facade = new OPUS.DataAccess.Internal.Facade();
                facade.LoginInfo = LoginInfo;
                return facade.UpdateDynamicEmployeeInt(dataSet);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }
    }
}
