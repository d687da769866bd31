/*
 * Produces patient XML by running an external exporter. Send builds quoted command-line arguments
 * from FacadXml, runs the executable through XrayUtils, reads the XML it wrote, deletes the file
 * and returns the bytes. Any exception along the way is replaced by a CoreException with the
 * x-ray-not-working message, so callers never see the underlying cause.
 */
using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Domain.Features.XRay.Models.Requests;
using Rallavik.Service.Domain.Utilities;
using Rallavik.Service.i18n;
using System;
using System.IO;
using System.Text;

namespace Rallavik.Service.ApplicationServices.Features.XRay.Facad;

public class GenerateFacadXml
{
    public class Command
    {
        public FacadXmlCommand FacadXml { get; set; }
        public Result Send()
        {
            // The file is read before it is deleted, so the bytes are in memory when it goes. If
            // the run or the read fails, the file is left in place.
            try
            {
                var processArguments = GetProcessArguments();
                XrayUtils.GeneratePatientXml(GetFacadExePath(), processArguments);

                var patientXml = ReadPatientXml();

                DeletePatientXmlFile();

                return new Result()
                {
                    PatientXml = patientXml,
                };
            }
            catch (SystemException)
            {
                throw new CoreException(Xray.Msg_XrayNotWorking);
            }
            catch
            {
                throw new CoreException(Xray.Msg_XrayNotWorking);
            }
        }

        private string GetProcessArguments()
        {
            // Each value loses its own double quotes and is then wrapped in quotes, so spaces stay
            // inside one argument. For example, id 12, names Doe and Jo, folder C:\X and worklist
            // W give "12" "Doe" "Jo" "C:\X\FacadData.xml" "W" 353 333. A null value becomes an
            // empty quoted argument.
            var args = new StringBuilder($"\"{RemoveQuotes(FacadXml.PatientId)}\"");
            args.Append($" \"{RemoveQuotes(FacadXml.PatientLastName)}\"");
            args.Append($" \"{RemoveQuotes(FacadXml.PatientFirstName)}\"");
            args.Append($" \"{RemoveQuotes(GetXmlFilePath())}\"");
            args.Append($" \"{RemoveQuotes(FacadXml.PathToWorkList)}\"");
            args.Append(" 353 333");

            return args.ToString();
        }

        private static string RemoveQuotes(string value) => value?.Replace("\"", string.Empty);

        /// <summary>
        /// The XML path is fixed as FacadData.xml under PathToFolder. The same path is used by the
        /// arguments, the read and the delete.
        /// </summary>
        private string GetXmlFilePath() => FacadXml.PathToFolder + "\\FacadData.xml";

        private string GetFacadExePath()
        {
            if (string.IsNullOrEmpty(FacadXml.PathToExe))
            {
                throw new CoreException(Xray.Msg_XrayNotWorking);
            }
            // The exporter path comes from the patient plugin path by swapping that segment. If
            // the segment is absent, the path is returned unchanged.
            return FacadXml.PathToExe.Replace("PATIENT\\FacadPluginPATIENT.exe", "Misc\\FacadExportCephDataPlugin.exe");
        }


        private void DeletePatientXmlFile() => File.Delete(GetXmlFilePath());

        private byte[] ReadPatientXml()
        {
            return File.ReadAllBytes(GetXmlFilePath());
        }
    }

    public class Result
    {
        public byte[] PatientXml { get; set; }
    }
}
