/*
 * Forwards license profile, OPUS ID, business and employee operations to the Internal facade. Each
 * method builds a new Internal object, gives it the LoginInfo read from the global session, and
 * returns the facade's result unchanged, so nothing is cached between calls. The explicit
 * constructor only chains to BaseServer, which throws VerificationException when no user is logged
 * in, so an instance exists only after login.
 */
using System.Security;
using System.Data;

using OPUS.General;
using OPUS.Server.Facade;
using OPUS.Global;
using OPUS.Data.Main;

namespace OPUS.WebService
{
    public class InternalWebService : BaseServer
    {
        /// <summary>
        /// The empty body adds nothing beyond the base check; without the explicit base call the
        /// same parameterless BaseServer constructor would still run implicitly.
        /// </summary>
        public InternalWebService()
            :base()
        {
        }


        /// <summary>
        /// Both IDs are forwarded as given; GetOPUSIDBusiness below takes the same pair but calls
        /// the business variant on the facade.
        /// </summary>
        public DataSet GetOPUSIDEmployee(int opusID, int licenseprofileID)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetOPUSIDEmployee(opusID, licenseprofileID);
        }
        public DataSet GetOPUSIDBusiness(int opusID, int licenseprofileID)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetOPUSIDBusiness(opusID, licenseprofileID);
        }
        public DataSet GetLicenseProfileByPatient(int patientID)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetLicenseProfileByPatient(patientID);
        }

        /// <summary>
        /// The three license profile updates differ in arguments: this one forwards only the
        /// DataSet, the next adds a userID and notes, and UpdateLicenseProfileXml again takes the
        /// DataSet alone.
        /// </summary>
        public DataSet UpdateLicenseProfile(DataSet dataSet)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.UpdateLicenseProfile(dataSet);
        }
        public DataSet UpdateLicenseProfileAndGenerateXml(DataSet dataSet, int userID, string notes)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.UpdateLicenseProfileAndGenerateXml(dataSet, userID, notes);
        }
        public DataSet UpdateLicenseProfileXml(DataSet dataSet)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.UpdateLicenseProfileXml(dataSet);
        }
        public DataSet GetCurrentLicenseProfileXml(int licenseprofile)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetCurrentLicenseProfileXml(licenseprofile);
        }
        public DataSet GetLicenseProfileXmlById(int licenceProdileXmlId)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetLicenseProfileXmlById(licenceProdileXmlId);
        }

        /// <summary>
        /// Unlike GetLicenseProfileXmlById, which returns a DataSet for the same ID, this returns
        /// the facade's byte array.
        /// </summary>
        public byte[] GetLicenseProfileXmlString(int licenceProdileXmlId)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetLicenseProfileXmlString(licenceProdileXmlId);
        }
        /// <summary>
        /// Returns the facade's PermissionDS instead of a plain DataSet, so callers receive that
        /// type directly without a cast.
        /// </summary>
        public PermissionDS GetLicensePermissionByID(int licenseProfileId)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetLicensePermissionByID(licenseProfileId);
        }

        public DataSet GetBusinessById(int BusinessId)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetBusinessById(BusinessId);
        }

        public DataSet GetBusinessByLicenseProfilesId(int licenseProfileId)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetBusinessByLicenseProfilesId(licenseProfileId);
        }

        /// <summary>
        /// Takes no filter, so what the list contains is decided entirely by the facade under the
        /// current login.
        /// </summary>
        public DataSet GetBusinessList()
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetBusinessList();
        }

        public DataSet UpdateBusiness(DataSet dataSet)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.UpdateBusiness(dataSet);
        }

        /// <summary>
        /// Get Employee.
        /// </summary>
        public DataSet GetEmployeeById(int employeeId)
        {
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetEmployeeById(employeeId);
        }

        /// <summary>
        /// Get Employee
        /// </summary>
	    public DataSet GetEmployeeByLicenseProfilesId(int licenseProfileId)
        {
            // A fresh facade carries the current LoginInfo, and the license profile ID is passed
            // straight through.
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.GetEmployeeByLicenseProfilesId(licenseProfileId);
        }

        /// <summary>
        /// Update Employee.
        /// </summary>
        public DataSet UpdateEmployee(System.Data.DataSet dataSet)
        {
            // Forwards the caller's DataSet and returns the facade's DataSet, as the business and
            // license profile updates also do.
            Internal b = new Internal();
            b.LoginInfo = LoginInfo;
            return b.UpdateEmployee(dataSet);
        }
    }

}
