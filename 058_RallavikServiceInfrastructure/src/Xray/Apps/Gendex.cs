/*
 * Starts the Gendex program with a patient identifier, a name and an optional patient folder on
 * its command line. The identifier defaults to the customer number left-padded with zeros to six
 * characters, or it becomes the personal number without dashes when TypeOfPatientId is "SSN". The
 * name and identifier have double quotes removed before they are placed in quoted arguments.
 */
using Rallavik.Service.ApplicationServices.Interfaces;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using System;

namespace Rallavik.Service.Infrastructure.Xray.Apps
{
    public class Gendex : IXrayApp
    {
        /// <summary>
        /// Pad width for customer numbers: "42" becomes "000042", and longer numbers are kept whole
        /// because PadLeft never truncates.
        /// </summary>
        private const int MaxLengthPatientNumber = 6;

        private readonly string _path;
        private readonly string _folder;
        private readonly string _typeOfPatientId;
        private readonly string _ssn;
        private readonly string _patientNumber;
        private readonly string _firstName;
        private readonly string _lastName;

        public Gendex(OpenXRayRequest openXRayRequest)
        {
            _path = openXRayRequest.XRaySettings.Command;
            _folder = openXRayRequest.XRaySettings.Folder;
            _typeOfPatientId = openXRayRequest.XRaySettings.TypeOfPatientId;

            _ssn = openXRayRequest.Patient.SSN;
            _patientNumber = openXRayRequest.Patient.CustomerNumber;
            _firstName = openXRayRequest.Patient.FirstName;
            _lastName = openXRayRequest.Patient.LastName;
        }

        public void Start()
        {
            // Padding runs before the SSN check, so it also runs when the SSN branch then replaces
            // the value.
            string patientStarter = _patientNumber.PadLeft(MaxLengthPatientNumber, '0');

            // Skicka med SSN istället
            if (_typeOfPatientId == "SSN")
            {
                //description in gendex documentation says this need to be send like this
                patientStarter = _ssn.Replace("-", "");
            }

            // The name is sent as first^last, and XrayUtils.TrimString with a limit of 30 is
            // applied to each part separately.
            string name = XrayUtils.TrimString(_firstName, 30) + "^" + XrayUtils.TrimString(_lastName, 30);
            name = name?.Replace("\"", string.Empty);

            patientStarter = patientStarter?.Replace("\"", string.Empty);

            string args = $" -I  \"{patientStarter}\" -N \"{name}\" ";

            // Whitespace-only folders count as unset, and the -P value is the trimmed folder
            // joined to the identifier by a backslash, such as "C:\img\000042".
            if (!String.IsNullOrWhiteSpace(_folder))
            {
                args = $"{args} -P \"{_folder.Trim()}\\{patientStarter}\"";
            }

            //Start Gendex process with arguments
            XrayUtils.StartProcess(_path, args, true, System.Diagnostics.ProcessWindowStyle.Normal);
        }
    }
}
