/*
 * Launches the DTX Studio Clinic executable with a command line that asks it to update or create a
 * patient record. Start first checks that the command path, personal number, names and birth date
 * are usable and silently returns if any check fails. It then maps sex to the words the command
 * expects, picks the customer number or personal number as the identifier, reformats the birth
 * date and runs the process through XrayUtils.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System;
using System.Diagnostics;
using System.Linq;
using System.Text;

namespace Rallavik.Service.Infrastructure.Xray.Apps
{
    public class DtxStudioClinic : IXrayApp
    {
        private readonly string _path;
        private readonly string _typeOfPatientId;

        private readonly string _patientNumber;

        private readonly string _patientSsn;

        private readonly string _lastName;

        private readonly string _firstName;

        private string _birthDate;

        private string _sex;

        public DtxStudioClinic(OpenXRayRequest openXRayRequest)
        {
            _path = openXRayRequest.XRaySettings.Command;
            _typeOfPatientId = openXRayRequest.XRaySettings.TypeOfPatientId;

            _patientNumber = openXRayRequest.Patient.CustomerNumber;
            _patientSsn = openXRayRequest.Patient.SSN;
            _lastName = openXRayRequest.Patient.LastName;
            _firstName = openXRayRequest.Patient.FirstName;
            _birthDate = openXRayRequest.Patient.BirthDate;
            _sex = openXRayRequest.Patient.Sex;
        }


        public void Start()
        {
            // A path shorter than five characters is treated as unconfigured, and the method
            // returns silently without an error.
            if (_path.Length < 5)
                return;

            //18121224-1234
            if (_patientSsn.Length < 12)
                return;

            if (String.IsNullOrEmpty(_firstName))
                return;

            if (String.IsNullOrEmpty(_lastName))
                return;

            //18121212
            if (String.IsNullOrEmpty(_birthDate))
                return;

            // Any value other than "F" or "M", including null, becomes "OTHER", so the -g argument
            // always has one of three words.
            if (_sex == "F")
                _sex = "FEMALE";
            else if (_sex == "M")
                _sex = "MALE";
            else
                _sex = "OTHER";


            string patientStarter = _patientNumber;
            if (_typeOfPatientId == "SSN")
            {
                patientStarter = _patientSsn;
            }

            //parse from format yyyyMMdd-xxxx to format yyyy-MM-dd
            _birthDate = XrayUtils.ParseDateToSpecificFormat(_birthDate, "yyyy-MM-dd");

            // For customer number 1234 and sex "F", the command begins ` -c "UPDATE_CREATE" -r
            // "1234"` and ends with ` -g "FEMALE" -i "1234"`, since the same identifier fills both
            // -r and -i.
            char qt = '"';
            //Create command
            StringBuilder sb = new StringBuilder();

            sb.Append($" -c {qt}UPDATE_CREATE{qt}");
            sb.Append($" -r {qt}{RemoveQuotes(patientStarter)}{qt}");
            sb.Append($" -f {qt}{RemoveQuotes(_firstName)}{qt}");
            sb.Append($" -l {qt}{RemoveQuotes(_lastName)}{qt}");
            sb.Append($" -b {qt}{_birthDate}{qt}");
            // States the date pattern so the application reads -b in the same yyyy-MM-dd form
            // produced above.
            sb.Append($" -d {qt}yyyy-MM-dd{qt}");
            sb.Append($" -g {qt}{_sex}{qt}");
            sb.Append($" -i {qt}{RemoveQuotes(patientStarter)}{qt}");

            string command = sb.ToString();

            XrayUtils.StartProcess(_path, command, true, ProcessWindowStyle.Normal);
        }

        /// <summary>
        /// Strips double quotes so a value cannot end its own quoted argument early and shift the
        /// following switches, and a null input returns null.
        /// </summary>
        private static string RemoveQuotes(string value)
        {
            return value?.Replace("\"", string.Empty);
        }
    }
}
