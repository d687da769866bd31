using Dapper;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Reads license data and the authoritative license records for clinicians and clinics.
    /// </summary>
    internal interface ILicenseDAC
    {
        /// <summary>
        /// Returns the raw license data as bytes.
        /// </summary>
        byte[] GetLicenseData();

        /// <summary>
        /// Gets the Authoritative license that results in the printing of the given clinician at clinic.
        /// </summary>
        /// <param name="clinicianID">The clinician to find authoritative license for.</param>
        /// <returns>The ID of the LicenseClinic that belongs to a LicenseClinician that is authoritative for the clinician.</returns>
        int GetClinicianLicenseID(int clinicianID);

        /// <summary>
        /// Gets the Authoritative License record for the clinic
        /// </summary>
        /// <param name="clinicID">The clinic to find authoritative license for.</param>
        /// <returns>The ID of the LicenseClinic that is authoritative for the clinic.</returns>
        int GetClinicLicenseID(int clinicID);
    }
}
