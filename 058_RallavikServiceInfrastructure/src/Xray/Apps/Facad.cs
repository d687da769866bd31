/*
 * Builds a command line for the Facad executable and starts it through XrayUtils. Unlike the DTX
 * launcher it validates nothing: the patient id and birth date are always sent, while names, sex
 * and work folder are added only when present. The id is the personal number when TypeOfPatientId
 * is "SSN", otherwise the customer number.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System;
using System.Diagnostics;
using System.Linq;

namespace Rallavik.Service.Infrastructure.Xray.Apps
{
    public class Facad : IXrayApp
    {
        private readonly string _path;
        private readonly string _folder;
        private readonly string _typeOfPatientId;

        private readonly string _patientNumber;

        private readonly string _patientSsn;

        private readonly string _lastName;

        private readonly string _firstName;

        private string _birthDate;

        private readonly string _sex;


        public Facad(OpenXRayRequest openXRayRequest)
        {
            _path = openXRayRequest.XRaySettings.Command;
            _folder = openXRayRequest.XRaySettings.Folder;
            _typeOfPatientId = openXRayRequest.XRaySettings.TypeOfPatientId;

            _patientNumber = openXRayRequest.Patient.CustomerNumber;
            _patientSsn = openXRayRequest.Patient.SSN;
            _lastName = openXRayRequest.Patient.LastName;
            _firstName = openXRayRequest.Patient.FirstName;
            _birthDate = openXRayRequest.Patient.BirthDate;
            _sex = openXRayRequest.Patient.Sex;
        }


        /// <summary>
        /// For customer number 7, first name "A", last name "B", sex "M" and no folder, the result
        /// is `-id "7" -fn "A" -ln "B" -bd "&lt;date&gt;" -male`.
        /// </summary>
        public void Start()
        {
            string patientStarter = _patientNumber;
            if (_typeOfPatientId == "SSN")
            {
                patientStarter = _patientSsn;
            }

            //create arguments for command line
            string argument = $"-id \"{RemoveQuotes(patientStarter)}\"";

            // Empty or null names are skipped entirely rather than sent as empty quoted values.
            if (!string.IsNullOrEmpty(_firstName))
            {
                argument += $" -fn \"{RemoveQuotes(_firstName)}\"";
            }

            if (!string.IsNullOrEmpty(_lastName))
            {
                argument += $" -ln \"{RemoveQuotes(_lastName)}\"";
            }

            //parse from format yyyyMMdd-xxxx to format yyyy-MM-dd
            _birthDate = XrayUtils.ParseDateToSpecificFormat(_birthDate, "yyyy-MM-dd");

            // The birth date is appended even when it is empty or could not be reformatted.
            argument += $" -bd \"{_birthDate}\"";

            // Sex is passed as a bare flag with no value, and any value other than "M" or "F" adds
            // no flag at all.
            if (_sex == "M")
            {
                argument += $" -male";
            }
            else if (_sex == "F")
            {
                argument += $" -female";
            }

            // -wl is added only when a folder is configured, and the folder value goes in without
            // quote stripping.
            if (!string.IsNullOrEmpty(_folder))
            {
                argument += $" -wl \"{_folder}\"";
            }

            XrayUtils.StartProcess(_path, argument, true, ProcessWindowStyle.Normal);
        }

        /// <summary>
        /// Removes double quotes so a value cannot close its surrounding quotes and inject extra
        /// switches, and null passes through as null.
        /// </summary>
        private static string RemoveQuotes(string value)
        {
            return value?.Replace("\"", string.Empty);
        }
    }
}
