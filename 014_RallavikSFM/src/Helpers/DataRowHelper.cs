/*
 * Reads database rows by column name and passes the raw values to MapperHelper, which does the
 * normalising. Values that do not come from the row, such as the SFM id, OpusVersion, the parent
 * reference and the patient's SFM GUID, arrive as parameters.
 */
using Rallavik.SFM.Models;
using System;
using System.Data;

namespace Rallavik.SFM.Helpers
{
    public static class DataRowHelper
    {
        /// <summary>
        /// ActorGuid is cast directly, so that column must hold a Guid. Convert.ToString turns
        /// DBNull in the text columns into an empty string. RevDate and Active go through
        /// Convert.ToDateTime and Convert.ToBoolean, which throw on DBNull.
        /// </summary>
        public static OpusOrganization BusinessToOpusOrganization(DataRow row, string sfmId, string opusVersion, string partOf)
        {
            Guid actorGuid = (Guid)row["ActorGuid"];
            string id = Convert.ToString(row["SfmGUID"]);
            // Spaces are removed, so "123 456 789" becomes "123456789".
            string organizationNumber = Convert.ToString(row["OrgNo"]).Replace(" ", "").Trim();
            // The HER id is read from the EmailExtranet column.
            string her = Convert.ToString(row["EmailExtranet"]);
            string companyName = Convert.ToString(row["DisplayedName"]);
            string phoneNumber = Convert.ToString(row["Work"]);
            string email = Convert.ToString(row["email"]);
            string address1 = Convert.ToString(row["Address1"]);
            string city = Convert.ToString(row["City"]);
            string postalCode = Convert.ToString(row["PostalCode"]);
            DateTime updateTime = Convert.ToDateTime(row["RevDate"]);
            bool active = Convert.ToBoolean(row["Active"]);
            // SubunitNumber is read for every row, but MapToOpusOrganization uses it only when
            // partOf is non-empty.
            string subunitNumber = Convert.ToString(row["SubunitNumber"]);

            return MapperHelper.MapToOpusOrganization(
                actorGuid,
                id,
                organizationNumber,
                her,
                sfmId,
                companyName,
                phoneNumber,
                email,
                address1,
                city,
                postalCode,
                opusVersion,
                updateTime,
                active,
                partOf,
                subunitNumber
            );
        }

        /// <summary>
        /// Personal-number cleanup and the D-number typing for the employee happen in
        /// MapToOpusPractitioner.
        /// </summary>
        public static OpusPractitioner EmployeeToOpusPractitioner(DataRow row)
        {
            string id = Convert.ToString(row["SfmGUID"]);
            string pid = Convert.ToString(row["DisplayedPersonalNo"]);
            string hpr = Convert.ToString(row["ProviderId"]);
            string firstName = Convert.ToString(row["FirstName"]);
            string lastName = Convert.ToString(row["LastName"]);
            bool active = Convert.ToBoolean(row["Active"]);
            DateTime birthDate = Convert.ToDateTime(row["BirthDate"]);
            bool hasDNumber = Convert.ToBoolean(row["HasDNumber"]);
            string qualificationCode = "";
            string qualificationDisplay = "";
            string qualificationTitle = "";
            int employeeType = Convert.ToInt32(row["EmployeeType"]);
            // Only employee types 1, 6 and 7 (code TL) and 3 (code TP) get a qualification, and
            // the Title column is read only for them. Every other type leaves all three fields
            // empty, which makes PayloadPractitioner send an empty qualification list.
            switch (employeeType)
            {
                case 1: // TannlegeType.Dentist:
                case 6: // TannlegeType.DentistInSpecialCompetency:
                case 7: // TannlegeType.DentistSpecialist:
                    qualificationCode = "TL";
                    qualificationDisplay = "Tannlege";
                    qualificationTitle = Convert.ToString(row["Title"]);
                    break;
                case 3: // TannlegeType.DentalHygienist:
                    qualificationCode = "TP";
                    qualificationDisplay = "Tannpleier";
                    qualificationTitle = Convert.ToString(row["Title"]);
                    break;
                default:
                    break;
            }

            return MapperHelper.MapToOpusPractitioner(
                id,
                pid,
                hasDNumber,
                hpr,
                firstName,
                lastName,
                active,
                birthDate,
                qualificationCode,
                qualificationDisplay,
                qualificationTitle
            );
        }

        /// <summary>
        /// MapToOpusPerson splits the full name and derives the birth date and sex from the
        /// personal number.
        /// </summary>
        public static OpusPerson UserToOpusPerson(DataRow row)
        {
            string id = Convert.ToString(row["SfmGUID"]);
            string pid = Convert.ToString(row["PersonalIdentityNumber"]);
            string name = Convert.ToString(row["FullName"]);
            bool active = Convert.ToBoolean(row["Active"]);
            bool assistant = false;
            // SfmAssistant may be DBNull, which Convert.ToBoolean would reject, so such users are
            // treated as non-assistants.
            if (row["SfmAssistant"] != DBNull.Value)
            {
                assistant = Convert.ToBoolean(row["SfmAssistant"]);
            }

            return MapperHelper.MapToOpusPerson(
                id,
                pid,
                name,
                active,
                assistant
            );
        }

        /// <summary>
        /// The id comes from the sfmGUID argument and not from the row. Sex is read as a byte, so
        /// the column's value must fit in 0 to 255.
        /// </summary>
        public static OpusPatient PatientToOpusPatient(DataRow row, string sfmGUID)
        {
            Guid actorGuid = (Guid)row["ActorGuid"];
            string id = sfmGUID;
            string pid = Convert.ToString(row["DisplayedPersonalNo"]);
            bool hasDNumber = Convert.ToBoolean(row["HasDNumber"]);
            string firstName = Convert.ToString(row["FirstName"]);
            string lastName = Convert.ToString(row["LastName"]);
            DateTime birthDate = Convert.ToDateTime(row["BirthDate"]);
            byte sex = Convert.ToByte(row["Sex"]);
            string address1 = Convert.ToString(row["Address1"]);
            string city = Convert.ToString(row["City"]);
            string postalCode = Convert.ToString(row["PostalCode"]);
            string phoneHome = Convert.ToString(row["Home"]);
            string phoneMobile = Convert.ToString(row["Mobile"]);
            string phoneWork = Convert.ToString(row["Work"]);
            bool active = Convert.ToBoolean(row["Active"]);

            return MapperHelper.MapToOpusPatient(
                actorGuid,
                id,
                pid,
                hasDNumber,
                firstName,
                lastName,
                birthDate,
                sex,
                address1,
                city,
                postalCode,
                phoneHome,
                phoneMobile,
                phoneWork,
                active
            );

        }

    }
}
