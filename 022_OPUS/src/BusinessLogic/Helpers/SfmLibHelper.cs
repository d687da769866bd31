/*
 * Flattens an SFM medication list bundle into Lib records and renders those records as one-line
 * Norwegian text. GetLib walks every contained item of every entry and reads the medication name
 * and dosage details from its extensions. It also resolves the registering provider against the
 * provider DataSet passed in, and reads the signed state from the prescription-amendment
 * extension. The provider set is stored in a thread-static field, so GetSfmProvider works only
 * after GetLib has set it on the same thread. The text and check methods treat a null or empty
 * list as having nothing to show.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.BusinessLogic.Entities.SFM;
using OPUS.BusinessLogic.Entities.SFM.LibList;

namespace OPUS.BusinessLogic.Helpers
{
    public class SfmLibHelper
    {
        /// <summary>
        /// Set at the start of every GetLib call and read by GetSfmProvider. A value from an
        /// earlier call on the same thread stays in place until the next call replaces it.
        /// </summary>
        [ThreadStatic]
        private static DataSet _sfmProviders;
        /// <summary>
        /// Stores sfmProviders in a per-thread static field that GetSfmProvider reads. Concurrent calls with
        /// different provider sets on different threads therefore do not interfere with each other.
        /// </summary>
        public static List<Lib> GetLib(SfmLibList libList, DataSet sfmProviders)
        {
            _sfmProviders = sfmProviders;
            var libs = new List<Lib>();
            
            foreach (var entry in libList.Entry)
            {
                // Entries without a resource or without a contained list are skipped silently.
                if (entry.Resource != null && entry.Resource.Contained != null)
                    foreach (var contained in entry.Resource.Contained)
                    {
                        // The contained id must be in GUID form, since the Guid constructor throws
                        // otherwise.
                        var libGuid = new Guid(contained.Id);
                        var lastUpdate = contained.Meta.LastUpdated;
                        // new Guid() is Guid.Empty. It stays in place, together with the zero
                        // license id, when no provider is resolved.
                        var providerId = new Guid();
                        var employeeLicenseID = 0;
                        var medicineDisplay = "";
                        var dosageText = "";
                        var dosageShortText = "";
                        var applicationArea = "";
                        var usage = "";
                        if (contained.MedicationReference != null)
                        {
                            medicineDisplay = contained.MedicationReference.Display;
                        }

                        // Only contained items with a Dosage list produce a Lib, because the
                        // construction and Add below sit inside this block.
                        if (contained.Dosage != null)
                        {
                            foreach (var dosage in contained.Dosage)
                            {
                                // Each dosage overwrites the previous values. With several
                                // dosages, the long text comes from the last one, while short
                                // text, application area and usage keep the last value any dosage
                                // supplied.
                                dosageText = dosage.Text;
                                if (dosage.Extension != null)
                                {
                                    var shortDosageExtension =
                                        dosage.Extension.FirstOrDefault(ext => ext.Url == "http://ehelse.no/fhir/StructureDefinition/sfm-shortdosage");
                                    if (shortDosageExtension != null)
                                    {
                                        dosageShortText = shortDosageExtension.ValueCodeableConcept.Coding.FirstOrDefault()
                                            .Display;
                                    }
                                    shortDosageExtension =
                                        dosage.Extension.FirstOrDefault(ext => ext.Url == "http://ehelse.no/fhir/StructureDefinition/sfm-application-area");
                                    if (shortDosageExtension != null)
                                    {
                                        // The application area is read from a nested extension
                                        // named text inside the application-area extension, not
                                        // from a coding.
                                        var appAreaExtensionText = shortDosageExtension.ExExtension.FirstOrDefault(ext => ext.Url == "text");
                                        if (appAreaExtensionText != null)
                                        {
                                            applicationArea = appAreaExtensionText.ValueString;
                                        }
                                    }
                                    shortDosageExtension =
                                        dosage.Extension.FirstOrDefault(ext => ext.Url == "http://ehelse.no/fhir/StructureDefinition/sfm-use");
                                    if (shortDosageExtension != null)
                                    {
                                        usage = shortDosageExtension.ValueCodeableConcept.Coding.FirstOrDefault().Display;
                                    }
                                }
                            }

                            var isSigned = false;
                            if (contained.Extension != null)
                            {
                                // Declared outside the loop, so a provider reference found in one
                                // regInfo extension is still used by a later regInfo that has a
                                // type but no provider part.
                                var providerText = "";
                                foreach (var regInfoExtension in contained.Extension.Where(ext => ext.Url == "http://ehelse.no/fhir/StructureDefinition/sfm-regInfo"))
                                {
                                    var providerExtension =
                                        regInfoExtension.ExExtension.FirstOrDefault(x => x.Url == "provider");
                                    if (providerExtension != null)
                                    {
                                        var relative = new Uri(providerExtension.ValueReference.Reference);
                                        // The last path segment of the reference is taken as the
                                        // provider id, so a reference ending in Practitioner/X
                                        // yields X. That value is then matched against the SfmGUID
                                        // column.
                                        providerText = relative.Segments[relative.Segments.Length - 1];
                                    }
                                    var providerTypeExtension =
                                        regInfoExtension.ExExtension.FirstOrDefault(x => x.Url == "type");
                                    if (providerTypeExtension != null)
                                    {
                                        // Only a regInfo whose type coding holds code "1" triggers
                                        // the provider lookup; other types are passed over and the
                                        // loop continues.
                                        if (providerTypeExtension.ValueCodeableConcept.Coding.FirstOrDefault(x => x.Code == "1") != null)
                                        {
                                            var provider = GetSfmProvider(providerText);
                                            // A failed lookup and a successful one both end the
                                            // search, so each contained item gets at most one
                                            // provider lookup.
                                            if (provider == null) break;
                                            providerId = new Guid(provider["SfmGUID"].ToString());
                                            // The cast requires the EmployeeLicenseID column to
                                            // hold an int.
                                            employeeLicenseID = (int)provider["EmployeeLicenseID"];
                                            break;
                                        }
                                    }
                                }

                                var rwExt = contained.Extension.FirstOrDefault(ext => ext.Url == "http://ehelse.no/fhir/StructureDefinition/sfm-reseptamendment");
                                if (rwExt != null)
                                {
                                    var statusExtension = rwExt.ExExtension.FirstOrDefault(x => x.Url == "rfstatus");
                                    if (statusExtension != null)
                                    {
                                        var codingExtension = statusExtension.ExExtension.FirstOrDefault(x => x.Url == "status");
                                        if (codingExtension != null)
                                        {
                                            // Signed becomes true only when the amendment
                                            // extension has an rfstatus part, that part has a
                                            // status part, and its coding contains code E. If any
                                            // level is missing, Signed stays false.
                                            if (codingExtension.ValueCodeableConcept.Coding.FirstOrDefault(x => x.Code == "E") != null)
                                            {
                                                var rwCod = codingExtension.ValueCodeableConcept.Coding.FirstOrDefault(x => x.Code == "E");
                                                if (rwCod != null)
                                                    isSigned = rwCod.Code == "E";
                                            }
                                        }
                                    }
                                }


                            }
                            var lib = new Lib()
                            {
                                Medication = medicineDisplay,
                                DosageLongText = dosageText,
                                DosageShortText = dosageShortText,
                                ApplicationArea = applicationArea,
                                Usage = usage,
                                Signed = isSigned,
                                Id = libGuid,
                                LastUpdate = lastUpdate,
                                ProviderId = providerId,
                                EmployeeLicenseID = employeeLicenseID
                            };
                           
                            libs.Add(lib);

                        }
                    }
            }
            return libs;
        }

        public static string GetLibText(List<Lib> lib)
        {
            if (lib == null || lib.Count == 0)
            {
                return "";
            }
            var libText = "";
            foreach (var l in lib)
            {
                // Each Lib becomes one line with its usage, a colon and the medication, then the
                // application area and the long dosage text, whether it is signed or not.
                libText += l.Usage + ": " + l.Medication + ", Bruksområde: " + l.ApplicationArea + ", Dosering: " + l.DosageLongText + Environment.NewLine;
            }
            return libText;
        }

        public static string GetLibOnlyPrescribedText(List<Lib> lib)
        {
            if (lib == null || lib.Count == 0)
            {
                return "";
            }
            var libText = "";
            // Uses the same line format as GetLibText but includes only signed items; with no
            // signed items the result is an empty string.
            foreach (var l in lib.Where(x => x.Signed).ToList())
            {
                libText += l.Usage + ": " + l.Medication + ", Bruksområde: " + l.ApplicationArea + ", Dosering: " + l.DosageLongText + Environment.NewLine;
            }
            return libText;
        }

        public static bool HasUnsignedLib(List<Lib> lib)
        {
            if (lib == null || lib.Count == 0)
            {
                return false;
            }
            // True as soon as any item is unsigned; a null or empty list counts as having none.
            return lib.Any(x => x.Signed == false);
        }

        private static DataRow GetSfmProvider(string providerRef)
        {
            // Single quotes are doubled so the reference stays inside the quoted literal of the
            // DataTable.Select filter expression. A null reference becomes an empty string.
            var safeRef = (providerRef ?? "").Replace("'", "''");
            // Only the first table of the stored provider DataSet is searched, and when several
            // rows match, the first one is returned.
            var dr = _sfmProviders.Tables[0].Select("SfmGUID = '" + safeRef + "'");
            if (dr.Length == 0)
            {
                return null;
            }
            return dr[0];
        }
    }
}
