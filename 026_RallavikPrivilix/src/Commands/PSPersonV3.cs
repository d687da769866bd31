/*
 * Turns the guardianship records of a JSON person document into a list of PSGuardianship objects.
 * It keeps only entries that are flagged valid and have not yet expired. ParseGuardianship walks
 * the array and reads dates and guardian details from each entry. It calls GetServiceArea to
 * flatten the service area into one string and IsTemporaryGuardianship to flag temporary cases by
 * keyword. GetFirstOrNull reads the first element of a keyed array.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.ServiceModel;
using RestSharp;

namespace Rallavik.Privilix.Commands
{
    /// <summary>
    /// PRIVILIX-specific person functionality based on the standardized PS(V3) forvaltningsmodellen.  
    /// </summary>
    public static partial class PSPersonV3
    {

        /// <summary>
        /// Returns an empty list rather than null when the array is missing, so callers can iterate
        /// straight away. An entry is dropped when isValid is absent or false, or when validTo
        /// falls before today's date. An entry whose validTo is today is still kept.
        /// </summary>
        private static List<PSGuardianship> ParseGuardianship(dynamic jsonContent)
        {
            List<PSGuardianship> guardianships = new List<PSGuardianship>();

            // The `as JArray` cast gives null both for a missing key and for a value that is not
            // an array, such as an object or a string.
            var guardianshipArray = jsonContent["guardianshipOrFuturePowerOfAttorney"] as JArray;
            if (guardianshipArray == null)
                return guardianships;

            foreach (var g in guardianshipArray)
            {
                // Elements that are not objects, such as bare strings, are skipped.
                var entry = g as JObject;
                if (entry == null)
                    continue;

                // Skip if not valid
                if (entry["isValid"] == null || !Convert.ToBoolean(entry["isValid"]))
                    continue;

                // Parse temporal dates
                DateTime? validTo = null;
                // The time part is cut off with .Date, so expiry is compared by calendar day only.
                // For example, a validTo of today at 08:00 becomes today at midnight, which is not
                // less than today, so the entry stays.
                if (entry["validTo"] != null && !string.IsNullOrEmpty(entry["validTo"].ToString()))
                    validTo = Convert.ToDateTime(entry["validTo"]).Date;
                if (validTo.HasValue && validTo.Value.Date < DateTime.Now.Date)
                    continue; // Skip past guardianships

                DateTime? validFrom = null;
                // When validFrom is missing or empty, the start date falls back to registeredAt.
                // If both are absent, ValidFrom stays null.
                if (entry["validFrom"] != null && !string.IsNullOrEmpty(entry["validFrom"].ToString()))
                    validFrom = Convert.ToDateTime(entry["validFrom"]).Date;
                else if (entry["registeredAt"] != null && !string.IsNullOrEmpty(entry["registeredAt"].ToString()))
                    validFrom = Convert.ToDateTime(entry["registeredAt"]).Date;

                // IsValid can be set to true here because invalid entries were already skipped
                // above.
                var guardianship = new PSGuardianship
                {
                    GuardianshipType = Convert.ToString(entry["guardianshipType"]),
                    Office = Convert.ToString(entry["office"]),
                    Reason = Convert.ToString(entry["reason"]),
                    IsValid = true,
                    ValidFrom = validFrom,
                    ValidTo = validTo
                };

                // Parse guardian details
                var guardian = entry["guardian"];
                // Without a guardian object, the guardian number, scope flag and service area are
                // left unset.
                if (guardian != null)
                {
                    guardianship.GuardianIdentificationNumber = Convert.ToString(guardian["identificationNumber"]);
                    // The flag is false both when the property is absent and when it holds false.
                    guardianship.IsGuardianshipInPersonalScope = guardian["isGuardianshipInPersonalScope"] != null 
                        && Convert.ToBoolean(guardian["isGuardianshipInPersonalScope"]);

                    // Parse service area — can be a string, an array of strings, or an array of objects
                    guardianship.GuardianServiceArea = GetServiceArea(guardian["guardianServiceArea"]);
                }

                // Identify temporary guardianships (midlertidig)
                guardianship.IsTemporary = IsTemporaryGuardianship(guardianship.GuardianshipType, guardianship.Reason);

                guardianships.Add(guardianship);
            }

            return guardianships;
        }

        /// <summary>
        /// Extracts service area as joined string from various formats returned by PS:
        /// - string
        /// - array of strings
        /// - array of objects with "guardianServiceEstablishment" and "guardianServiceTask"
        /// </summary>
        private static string GetServiceArea(dynamic serviceArea)
        {
            if (serviceArea == null)
                return "";

            // A string or any other token that is not an array is returned as its text.
            var serviceAreaArray = serviceArea as JArray;
            if (serviceAreaArray == null)
                return Convert.ToString(serviceArea);

            // Parse structured array — group tasks by establishment
            var establishments = new List<string>();
            // The dictionary groups tasks by establishment, while the establishments list keeps
            // the order in which each one is first seen, and the output follows that order.
            var tasksByEstablishment = new Dictionary<string, List<string>>();

            foreach (var item in serviceAreaArray)
            {
                string establishment = "";
                string task = "";

                var jobj = item as JObject;
                if (jobj != null)
                {
                    establishment = jobj["guardianServiceEstablishment"] != null 
                        ? Convert.ToString(jobj["guardianServiceEstablishment"]) : "";
                    task = jobj["guardianServiceTask"] != null 
                        ? Convert.ToString(jobj["guardianServiceTask"]) : "";
                }
                else
                {
                    // Plain string items go under the empty establishment key, so they end up
                    // grouped together.
                    task = Convert.ToString(item);
                }

                // Items with neither value are skipped, so they create no empty group.
                if (string.IsNullOrEmpty(establishment) && string.IsNullOrEmpty(task))
                    continue;

                if (!tasksByEstablishment.ContainsKey(establishment))
                {
                    tasksByEstablishment[establishment] = new List<string>();
                    establishments.Add(establishment);
                }
                if (!string.IsNullOrEmpty(task))
                    tasksByEstablishment[establishment].Add(task);
            }

            // Build grouped output: "Virksomhed: task1, task2; Anden virksomhed: task3"
            var parts = new List<string>();
            // For example, [{A,x}, {A,y}, "z", {B, no task}] becomes "A: x, y; z; B". The
            // empty-key group is written without a prefix, and an establishment with no tasks is
            // written alone.
            foreach (var est in establishments)
            {
                var tasks = tasksByEstablishment[est];
                if (string.IsNullOrEmpty(est))
                    parts.Add(string.Join(", ", tasks));
                else if (tasks.Count > 0)
                    parts.Add(est + ": " + string.Join(", ", tasks));
                else
                    parts.Add(est);
            }
            return string.Join("; ", parts);
        }

        /// <summary>
        /// Determines if a guardianship is temporary based on type and reason codes.
        /// </summary>
        private static bool IsTemporaryGuardianship(string guardianshipType, string reason)
        {
            // The match is a case-insensitive substring test over the type and the reason, joined
            // by a space. For example, a reason containing "Interim" makes the guardianship
            // temporary.
            string combined = ((guardianshipType ?? "") + " " + (reason ?? "")).ToLower();
            return combined.Contains("temporary") || combined.Contains("midlertidig") || combined.Contains("interim");
        }

        /// <summary>
        /// Safely gets the first element of a JSON array, or null if the array is empty/missing.
        /// </summary>
        private static dynamic GetFirstOrNull(dynamic jsonContent, string key)
        {
            // Count and the indexer are resolved at runtime through dynamic. A missing key or an
            // empty array both yield null.
            var arr = jsonContent[key];
            if (arr == null) return null;
            if (arr.Count == 0) return null;
            return arr[0];
        }

    }

}
